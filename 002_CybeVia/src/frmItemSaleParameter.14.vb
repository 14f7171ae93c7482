' Handles keystrokes in the item parameter grid (KpGridW1), routing each key by the current
' column, the caption of cmdDropDown and configuration flags. On the supplier column it opens the
' account form for add (F3) or modify (Alt/Ctrl+M), or shows the ListSupplier popup on Enter when
' the cell is empty; on the five parameter columns it opens frmParameterPreDefine or the
' txtParaPredifine popup. F9 refreshes ItemImage from a .jpg named after a cell value, and both F7
' and F9 then call RecalculateGrid. Under the other caption, entering an empty lot, BCN_Manual,
' batch or Param1 cell loads a pending list through BatchParamSrNoList and shows it under a search
' box. Dialogs hand values back through the shared Master_F3 and Master_AltM strings, and any key
' that passes every check updates the stock balance and, for Enter, moves to the next visible cell
' or to the save button.
Imports GALRAZO.GlobalFunction
Imports GALRAZO.EncDec
Imports GALRAZO.General
Imports GALRAZO.ClsConn
Imports GALRAZO.GlobalConstant
Imports GALRAZO
Imports System.IO.StringReader
Imports System.IO.StringWriter
Imports GALRAZO.ClsHandler
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports GALRAZO.GlobalFunction_Inventory
Imports GALRAZO.General_Inventory
Imports BarcodeLib
Imports DollarPDFUtility
Partial Public Class frmItemSaleParameter

    ''' <summary>
    ''' Most branches end with Exit Sub, so their order sets priority: Alt+F first, then the
    ''' supplier column, the predefined-parameter dialogs and popups, the F9 image, F7/F9
    ''' recalculation, the pending-list popups, and last the stock balance and Enter navigation.
    ''' Branches that do not exit, such as a completed parameter dialog or the F9 image refresh,
    ''' fall through to the checks after them.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Alt+F runs the Button1_Click_1 handler directly, passing these key arguments on as its
        ' event arguments, and nothing else in this handler runs for that key.
        If e.KeyCode = Keys.F And e.Alt Then
            Button1_Click_1(sender, e)
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.F3 And CompInfo.EnterKey_GridList = False Then
                ' Without the Account_Add permission F3 does nothing here; Master_F3 is cleared
                ' before the dialog so that an empty value after it closes means no account was
                ' returned.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                frmAccount.Master_F3New = True
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog(Me)
                ' frmAccount is used through its default instance; disposing it after the modal
                ' dialog means the next reference builds a fresh form instead of reusing the
                ' closed one with its old title and state.
                frmAccount.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' The returned text goes into the supplier cell of the current row, and Master_F3
                ' is emptied again so a later dialog cannot see a stale value.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = CStr(Master_F3)
                Master_F3 = ""
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
                ' Alt+M or Ctrl+M edits the account already named in the cell: its text is turned
                ' into a code through C_MS.MasterName2Code and handed to the form as
                ' ModMasterCode, and a non-empty Master_AltM afterwards replaces the cell text.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value), 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = CStr(Master_AltM)
                Master_AltM = ""
            End If
            ' Enter on an empty supplier cell opens the ListSupplier popup instead of moving on;
            ' Len returns 0 both for an empty string and for a cell holding Nothing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The popup is laid over the cell: the cell rectangle is relative to the grid, so
                ' the grid's own Left and Top are added. For example, a cell at Left 120 in a grid
                ' at Left 10 puts the popup at 130, with the cell's width.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    ' Typing a space and then deleting it leaves the search text empty but still
                    ' registers a change in it; this is done only when the list already holds
                    ' items.
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                End If
                ' DoEvents lets the queued keystrokes and the newly shown popup be processed
                ' before the handler exits with focus in the popup.
                Application.DoEvents()
                Exit Sub
            End If
        End If

        ' Under this caption, F3 or Alt+C on Param1 to Param5 opens frmParameterPreDefine for that
        ' parameter, but only when the matching ConfigParam.PredefineN flag is 1. The current cell
        ' has a single column index, so at most one of the five blocks below acts.
        If cmdDropDown.Text = "Enable Dropdown" Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine1 = 1 Then

                    Master_F3 = ""
                    ' The dialog receives the item group, the parameter's number and its
                    ' configured maximum character width. Its choice comes back in Master_F3,
                    ' which is cleared first so that an empty result ends the handler.
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    ' A chosen value goes into the current cell and the handler does not exit, so
                    ' the later checks, StkBalance included, still run for this key.
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If
            ' Same flow as Param1, using the second predefine flag, parameter number 2 and
            ' ParaMaxChr2.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then

                If ConfigParam.Predefine2 = 1 Then

                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 2
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If
            ' Same flow as Param1, with parameter number 3 and its own flag and width.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then

                If ConfigParam.Predefine3 = 1 Then

                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 3
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If
            ' Same flow as Param1, with parameter number 4.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then

                If ConfigParam.Predefine4 = 1 Then

                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 4
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If
            ' Same flow as Param1, with parameter number 5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
                If ConfigParam.Predefine5 = 1 Then

                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 5
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    Application.DoEvents()
                End If
            End If
        End If


        ' Enter on an empty Param cell whose PredefineN flag is 1 shows the txtParaPredifine popup
        ' over that cell instead of the modal dialog. ListLoadType tells the popup which
        ' parameter's values apply, for example Parameter3 for the third column.
        If cmdDropDown.Text = "Enable Dropdown" Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                If ConfigParam.Predefine1 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' Entries left from a previously opened parameter column are removed before
                    ' the new load type is set.
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    ' The short sleep and DoEvents let pending window messages be handled before
                    ' the popup is shown and focused.
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' For Param1 the space-and-backspace nudge is sent only when the popup list
                    ' has items. For Param2 to Param5 below it is sent without that check, and no
                    ' final DoEvents follows.
                    If txtParaPredifine.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
                If ConfigParam.Predefine2 = 1 Then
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
                    ' Sent regardless of how many items the popup list holds, unlike the Param1
                    ' branch.
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
                If ConfigParam.Predefine3 = 1 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
                If ConfigParam.Predefine4 = 1 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
                If ConfigParam.Predefine5 = 1 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
        End If

        ' F9 first refreshes ItemImage when barcode images are enabled. The file path is
        ' BarcodeImagePath, a backslash, the cell value and ".jpg", so a value of A100 reads
        ' A100.jpg in that folder.
        If e.KeyCode = Keys.F9 Then
            If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True) Then
                ' The BCN column is used when it is visible in the row, otherwise BCN_Manual. An
                ' empty value, or a file that fails to load, shows the built-in Itm_Image resource
                ' instead of raising an error.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                Else
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If

            ' When parameter images are enabled, PNoImage picks which of Param1 to Param5 names
            ' the file, looked up in the same BarcodeImagePath folder. This block runs after the
            ' barcode one, so its image replaces any barcode image already shown; a PNoImage
            ' outside 1 to 5 leaves the image as it was.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                If PNoImage = 1 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 2 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 3 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 4 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 5 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                        ItemImage.Image = My.Resources.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If

        End If
        ' F7 and F9 both recalculate the grid and end the handler. For F9 the image refresh above
        ' runs first, and neither key reaches the pending-list popups or the Enter navigation
        ' below.
        If e.KeyCode = Keys.F7 Then
            RecalculateGrid()
            Exit Sub
        End If
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If
        ' Under the "Disable Dropdown" caption, arriving at an empty lot number cell loads the
        ' pending lot list. ParameterListLoad runs first for the current row, then the loader
        ' fills LotNoList from ItemCode, MCCode, BinCode, tmpVchCode, Dated, the five
        ' Collection_Reference values, Collection_BCN, Collection_MRP and the form's identifiers.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber _
            And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_LotNumber).Value) = 0 Then
            ParameterListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            BatchParamSrNoList.LoadLotNoPendingList2(LotNoList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Reference1, Collection_Reference2, Collection_Reference3, Collection_Reference4, Collection_Reference5, Collection_BCN, Collection_MRP, VchSalePriceOption, ItemGridSrno, ItemGrpCode, FormID, Vchtype)

            ' The search box txtRefListLotNo takes the current cell's size and sits exactly over
            ' it, using the same grid-plus-cell offset as the other popups.
            txtRefListLotNo.Text = ""
            txtRefListLotNo.SelectionStart = 1
            txtRefListLotNo.Visible = True
            txtRefListLotNo.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefListLotNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefListLotNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefListLotNo.Focus()

            ' The list spans the full grid width and sits 5 pixels below the search box, and
            ' lblMasterInfo is then placed directly under the list.
            LotNoList.Left = KpGridW1.Left
            LotNoList.Top = txtRefListLotNo.Top + txtRefListLotNo.Height + 5
            LotNoList.Visible = True
            LotNoList.Width = KpGridW1.Width
            ' The top item is selected and the list focused only when there are items, since an
            ' empty list has no top item; otherwise focus stays in the search box.
            If LotNoList.Items.Count > 0 And LotNoList.Visible = True Then
                LotNoList.TopItem.Selected = True
                LotNoList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = LotNoList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = LotNoList.Top + LotNoList.Height
            Exit Sub

        End If

        ' Same popup pattern for an empty BCN_Manual cell, loading BCNList through
        ' LoadBCNParamPendingList2.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual _
            And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN_Manual).Value) = 0 Then
            ParameterListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            BatchParamSrNoList.LoadBCNParamPendingList2(BCNList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Reference1, Collection_Reference2, Collection_Reference3, Collection_Reference4, Collection_Reference5, Collection_BCN, Collection_MRP, VchSalePriceOption, ItemGridSrno, ItemGrpCode, FormID, Vchtype)

            txtRefListBCN.Text = ""
            txtRefListBCN.SelectionStart = 1
            txtRefListBCN.Visible = True
            txtRefListBCN.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefListBCN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefListBCN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefListBCN.Focus()

            BCNList.Left = KpGridW1.Left
            BCNList.Top = txtRefListBCN.Top + txtRefListBCN.Height + 5
            BCNList.Visible = True
            BCNList.Width = KpGridW1.Width
            If BCNList.Items.Count > 0 And BCNList.Visible = True Then
                BCNList.TopItem.Selected = True
                BCNList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = BCNList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = BCNList.Top + BCNList.Height
            Exit Sub
        End If

        ' Same popup pattern for an empty batch cell. Here Collection_Batch is passed where the
        ' lot and BCN loaders pass Collection_BCN.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch _
      And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Batch).Value) = 0 Then
            ParameterListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            BatchParamSrNoList.LoadBatchParamPendingList2(batchList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Reference1, Collection_Reference2, Collection_Reference3, Collection_Reference4, Collection_Reference5, Collection_Batch, Collection_MRP, VchSalePriceOption, ItemGridSrno, ItemGrpCode, FormID, Vchtype)

            txtRefListBatch.Text = ""
            txtRefListBatch.SelectionStart = 1
            txtRefListBatch.Visible = True
            txtRefListBatch.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefListBatch.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefListBatch.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefListBatch.Focus()

            batchList.Left = KpGridW1.Left
            batchList.Top = txtRefListBatch.Top + txtRefListBatch.Height + 5
            batchList.Visible = True
            batchList.Width = KpGridW1.Width
            If batchList.Items.Count > 0 And batchList.Visible = True Then
                batchList.TopItem.Selected = True
                batchList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = batchList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = batchList.Top + batchList.Height
            Exit Sub
        End If

        ' The Param1 pending list opens only when both BCN and BCN_Manual are hidden in the row,
        ' so a row showing either of those columns never opens it from Param1.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 _
            And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN_Manual).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then

            ParameterListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            BatchParamSrNoList.LoadParameterPendingList2(ParameterList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Reference1, Collection_Reference2, Collection_Reference3, Collection_Reference4, Collection_Reference5, Collection_BCN, Collection_MRP, VchSalePriceOption, ItemGridSrno, ItemGrpCode, FormID, Vchtype)

            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            ParameterList.Left = KpGridW1.Left
            ParameterList.Top = txtRefList.Top + txtRefList.Height + 5
            ParameterList.Visible = True
            ParameterList.Width = KpGridW1.Width
            If ParameterList.Items.Count > 0 And ParameterList.Visible = True Then
                ParameterList.TopItem.Selected = True
                ParameterList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = ParameterList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = ParameterList.Top + ParameterList.Height
            Exit Sub
        End If

        ' Every key that reaches this point, not only Enter, refreshes the stock balance for the
        ' current row.
        StkBalance(KpGridW1.Grid.CurrentCell.RowIndex)
        ' Enter moves right to the next visible cell. With ten columns, current column 3, column 4
        ' hidden and column 5 visible, the loop stops with k = 5 and grdColMin = 5, so the cell
        ' moves to column 5. If no visible column follows, grdColMin stays equal to the current
        ' column and the else branch runs.
        If e.KeyCode = Keys.Return Then
            Dim grdColMin As Integer
            Dim k As Integer
            grdColMin = KpGridW1.Grid.CurrentCell.ColumnIndex
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    grdColMin = k
                    Exit For
                End If
            Next
            ' The move uses k, which equals grdColMin whenever a visible column was found. The
            ' last-column check also sends the final column to the row-change branch.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> grdColMin And KpGridW1.Grid.CurrentCell.ColumnIndex <> KpGridW1.Grid.ColumnCount - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                ' On the last row Enter moves focus to cmdSave. Otherwise the first visible column
                ' of the current row is found, and the cell moves to that column in the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                ElseIf KpGridW1.Grid.CurrentRow.Index <> KpGridW1.Grid.RowCount - 1 Then
                    For k = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                            grdColMin = k
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(k)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual).Visible = False Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual).Visible = False Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                End If
                ' At this point CurrentRow is the row now current, unchanged when focus went to
                ' cmdSave. If its Param1 and BCN_Manual cells both hold no value and
                ' lblMainQty.Text equals MainQty, focus goes to cmdSave instead of staying in the
                ' grid.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = Nothing And lblMainQty.Text = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
    End Sub


End Class
