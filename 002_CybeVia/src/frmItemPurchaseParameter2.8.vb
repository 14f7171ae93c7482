' Handles keystrokes in the purchase item grid of this partial form. F9 reloads the item picture
' from a JPEG named after the row's barcode and recalculates the grid. Enter fills blank dates,
' opens pick lists or rejects blank parameter cells, then moves to the next visible cell. F3,
' Alt+C, Alt+M and Ctrl+M open master forms whose choice comes back through the shared Master_F3
' or Master_AltM, cleared around each use. Many branches exit early, so the order of the checks
' decides which single action a key triggers.
Imports GALRAZO
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each key the grid reports and dispatches on the key and the current column. The
    ''' first branch that ends in Exit Sub wins. Otherwise control falls through to the Enter
    ''' navigation at the end, and the key is marked handled there.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Each array holds one tmpParaSetting entry split on "@@@@@". Field 0 is passed on as the
        ' parameter's maximum width. Field 1 equal to 1 turns on the predefined-value list.
        ' strPara to strPara_4 serve parameters 1 to 5.
        Dim strPara() As String
        Dim strPara_1() As String
        Dim strPara_2() As String
        Dim strPara_3() As String
        Dim strPara_4() As String

        ' The picture is refreshed only when barcode images are maintained. The file is
        ' BarcodeImagePath, a backslash, the barcode text and ".jpg", so a path "Img" and barcode
        ' "A12" give "Img\A12.jpg".
        If e.KeyCode = Keys.F9 Then
            ' The previous image is kept so it can be disposed once a different object replaces
            ' it, releasing the bitmap that Image.FromFile had loaded.
            Dim OldImage As Image = ItemImage.Image
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
                ' The automatic barcode column is used while it is visible; otherwise the manual
                ' barcode column supplies the file name.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ' A blank barcode shows the default item picture without touching the
                        ' disk.
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception
                            ' A missing or unreadable file falls back to the default picture
                            ' instead of raising an error.
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                Else
                    ' Same lookup against the manual barcode cell, with the same blank and failure
                    ' fallbacks.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Disposal happens only when another object is now displayed. With image maintenance
            ' off, the displayed picture is left untouched and must not be disposed.
            If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
        End If

        ' This check comes after the picture update, so one F9 press does both. Exiting here skips
        ' the navigation and the final e.Handled assignment.
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If


        ' Escape is marked handled here, but the remaining checks still run.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If



        ' Enter on an empty manufacture date fills the books-from date as
        ' day-month-four-digit-year. VB's And does not short-circuit, so all three conditions are
        ' evaluated. After filling, the handler continues to the Enter navigation.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If

        ' The expiry date defaults to the same books-from date when left empty.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' In VB, And binds tighter than Or, so this accepts F3 alone or C together with Alt.
            ' It is skipped while EnterKey_GridList is True.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And CompInfo.EnterKey_GridList = False Then
                ' Without account-add permission, the key is ignored and the handler exits without
                ' marking it handled.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                    Exit Sub
                End If

                ' Master_F3 is cleared before the dialog, so a non-empty value afterwards means
                ' the account form supplied a name.
                frmAccount.Master_F3New = True
                Master_F3 = ""

                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                ' The dialog is modal, and the default instance is disposed afterwards so the next
                ' opening starts with fresh controls.
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                ' An empty result leaves the cell unchanged. The value is cleared after copying so
                ' that later F3 handlers do not reuse it.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                Master_F3 = ""

            End If


            ' Alt+M or Ctrl+M edits the account named in the cell. MasterName2Code turns that name
            ' into the code the account form loads.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then

                ' Without modify permission, the key is ignored.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                    Exit Sub
                End If
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)

                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                ' Master_AltM carries the possibly renamed account back. If it is empty, the cell
                ' keeps its old text.
                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                Master_AltM = ""

            End If


            ' Enter on an empty supplier cell opens the supplier list popup over the cell instead
            ' of moving on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then

                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so adding KpGridW1.Left and Top
                ' places the popup over the cell on the form. Its width matches the column.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' A space followed by backspace leaves the text empty but raises the popup's
                ' typing events. This is sent only when the list already has items.
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                ' Pumping messages lets the popup appear and process the queued keys before the
                ' handler returns.
                Application.DoEvents()

                Exit Sub
            End If
        End If

        ' Enter on a blank parameter 1 opens its predefined list only when field 1 of its setting
        ' is 1. Otherwise the blank value reaches the rejection check further down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            strPara = Split(tmpParaSetting(0), "@@@@@")
            If Val(strPara(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' The list is cleared and ListLoadType is set so the popup loads parameter 1
                ' values. The short sleep and DoEvents let pending messages run before the popup
                ' is shown.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Only parameter 1 guards the simulated keystroke with an item count; parameters 2
                ' to 5 always send it.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()

                Exit Sub
            End If
        End If
        ' Parameter 2 uses tmpParaSetting(1) and ListLoadType.Parameter2, otherwise following the
        ' parameter 1 steps.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            strPara_1 = Split(tmpParaSetting(1), "@@@@@")
            If Val(strPara_1(1)) = 1 Then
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
        ' Parameter 3 uses tmpParaSetting(2) and ListLoadType.Parameter3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            strPara_2 = Split(tmpParaSetting(2), "@@@@@")
            If Val(strPara_2(1)) = 1 Then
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

        ' Parameter 4 uses tmpParaSetting(3) and ListLoadType.Parameter4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            strPara_3 = Split(tmpParaSetting(3), "@@@@@")
            If Val(strPara_3(1)) = 1 Then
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

        ' Parameter 5 uses tmpParaSetting(4) and ListLoadType.Parameter5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            strPara_4 = Split(tmpParaSetting(4), "@@@@@")
            If Val(strPara_4(1)) = 1 Then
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

        ' F3 or Alt+C on parameter 1, when it has a predefined list, opens the predefined-value
        ' master. The form receives item group ItemGrpCode, serial 1 and field 0 as the width. The
        ' chosen value returns through Master_F3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            strPara = Split(tmpParaSetting(0), "@@@@@")
            If Val(strPara(1)) = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                strPara = Split(tmpParaSetting(0), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = strPara(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' An empty result leaves the cell as it is. After a value is written, there is no
                ' Exit Sub, so control falls through to the Enter section; it does nothing for
                ' this key, and the key ends up marked handled.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        ' Same for parameter 2, using settings index 1 and serial 2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            strPara_1 = Split(tmpParaSetting(1), "@@@@@")
            If Val(strPara_1(1)) = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                strPara_1 = Split(tmpParaSetting(1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = strPara_1(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        ' Same for parameter 3, using settings index 2 and serial 3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            strPara_2 = Split(tmpParaSetting(2), "@@@@@")
            If Val(strPara_2(1)) = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                strPara_2 = Split(tmpParaSetting(2), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = strPara_2(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If
        ' Same for parameter 4, using settings index 3 and serial 4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            strPara_3 = Split(tmpParaSetting(3), "@@@@@")
            If Val(strPara_3(1)) = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                strPara_3 = Split(tmpParaSetting(3), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = strPara_3(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' Same for parameter 5, using settings index 4 and serial 5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            strPara_4 = Split(tmpParaSetting(4), "@@@@@")
            If Val(strPara_4(1)) = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                strPara_4 = Split(tmpParaSetting(4), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = strPara_4(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' Finds the next visible column to the right in the current row. From column 4 with
        ' columns 5 and 6 hidden and 7 visible, intColCount becomes 7. If every column to the
        ' right is hidden, it stays 4.
        Dim intColCount = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim intTargetColCount As Integer = intColCount
        Dim i As Integer
        ' After Exit For, i equals the found column, which the forward move below uses. When
        ' nothing is found, i ends at ColumnCount but is not used.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                intColCount = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' The 15 columns after GrdColumnerParam are parameter cells. Their offset 1 to 15 is
            ' passed as offset+115 and offset+130, so the third such column gives 118 and 133. The
            ' row is then recalculated.
            If KpGridW1.Grid.CurrentCell.ColumnIndex >= GrdColumnerParam + 1 And KpGridW1.Grid.CurrentCell.ColumnIndex <= GrdColumnerParam + 15 Then
                Dim intCellOfParameter As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex - GrdColumnerParam
                OpenAlterNateWindow(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, intCellOfParameter + 115, intCellOfParameter + 130)
                CalRowWise(KpGridW1.Grid.CurrentRow.Index)
            End If
            ' Because blank parameters with a predefined list have already exited to show the
            ' list, this fires for parameters without one. The user stays in the cell, since the
            ' handler exits before moving.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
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
            ' Same rejection for a blank parameter 2.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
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
            ' Same rejection for a blank parameter 3.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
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
            ' Same rejection for a blank parameter 4.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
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

            ' Same rejection for a blank parameter 5.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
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


            ' When a visible column lies to the right, focus moves to it. Landing on the lot
            ' number scrolls the grid so the main quantity column is the first one displayed.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intColCount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Then KpGridW1.Grid.FirstDisplayedScrollingColumnIndex = GrdTag_MainQty
            Else
                ' With no visible column to the right, the last row sends focus to Save. Otherwise
                ' the next row's cell is chosen in this order: column 0 if manual barcode is
                ' visible, then batch, manufacture date and expiry date.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                Else
                    ' Falls back to the first visible column. Visibility is read from the current
                    ' row, and intColCount is reused to hold that index for the next row.
                    Dim intColFirst As Integer
                    For intColFirst = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intColFirst).Visible = True Then
                            intColCount = intColFirst
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(intColCount)
                End If
                ' After the move, CurrentRow is the new row. If its current cell is empty and
                ' lblMainQty equals MainQty, focus jumps to Save. In the last-row case the cell
                ' checked is the one just left.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = MainQty Then cmdSave.Focus()
            End If
        End If
        ' Every path that reaches here marks the key handled, including Escape and keys that
        ' matched no branch.
        e.Handled = True
    End Sub

End Class
