' Handles the item parameter form's close controls, the keyboard in the supplier drop-down list,
' and which picture is shown as the grid's current cell changes. F3 or Alt+C opens the account
' dialog in add mode, and Alt+M or Ctrl+M opens it in modify mode. The dialog passes the chosen
' name back through GlobalConstant.Master_F3 or Master_AltM, and that name is then committed
' exactly as an Enter press would commit it. Committing writes the supplier into the current row,
' fills default quantities, prices and date when the main quantity is empty, recalculates the grid
' and moves focus. The cell-focus handler loads a .jpg named after a barcode, batch or parameter
' cell, and disposes each picture it replaces.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Wired to cmdQuit rather than to a control named Button1; it does the same as clicking the
    ''' close label.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every branch ends either by jumping to Cont, which leaves the list open and the grid
    ''' untouched, or by falling through to the commit code below the If block. That means a
    ''' successful add or modify also commits the returned name into the row.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown

        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' Without add permission the key press is ignored entirely.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then GoTo Cont

            frmAccount.Master_F3New = True
            ' Cleared before the dialog opens so a value left over from an earlier call is not
            ' read as the new account.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' Disposing the default frmAccount instance makes the next access create a fresh form,
            ' so Master_F3New and the title must be set again on each use.
            frmAccount.Dispose()

            If GlobalConstant.Master_F3 = "" Then GoTo Cont
            ' The list is reduced to the one returned name, and selecting index 0 makes
            ' ListBox1.Text yield that name when the commit code reads it.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_F3)

            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or e.Control = True And e.KeyCode = Keys.M Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then GoTo Cont

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"

            ' The dialog is given the code looked up from the name currently typed in the list's
            ' text box.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' An empty Master_AltM means the dialog returned no modified name, so nothing is
            ' committed.
            If GlobalConstant.Master_AltM = "" Then GoTo Cont

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM)

            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then
            ' Keys other than Enter and the shortcuts above do nothing here.
            GoTo Cont

        End If

        J = KpGridW1.Grid.CurrentCell.ColumnIndex

        K = J
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                J = I
                Exit For
            End If
        Next

        ' Whatever is selected in the list becomes both the text box value and the row's supplier
        ' cell, even when it is empty.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text

        ' With an empty selection the user gets a message and the sub exits before focus moves, so
        ' the list stays visible.
        If ListSupplier.TextBox1.Text = "" Then

            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListSupplier.TextBox1.Text = "" Then Exit Sub

        ' Defaults are filled only when the row has no main quantity yet, so revisiting a filled
        ' row keeps its edited values.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)

            End If

            ' Each quantity is a stored total minus the matching label's text, which is converted
            ' implicitly and so must hold a number. For example, MainQty 10 and lblMainQty "4"
            ' give 6, formatted to the configured quantity decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat((AltQty - lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat((SubQty - lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)


            ' All three sale price columns receive the same master sale price, at two decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)

            ' The date is stored as text in day-month-year form, so code reading the cell back
            ' must parse that layout.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

        End If

        ' Runs after every value is written so that totals reflect the new supplier and defaults.
        RecalculateGrid()


        If KpGridW1.Grid.CurrentCell.ColumnIndex <> J And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or J > 85) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            KpGridW1.Focus()

        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

            ' On the last row there is no next row, so focus goes to the Save button.
            cmdSave.Focus()

        ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
            ' Otherwise focus moves to the next row, preferring the manual batch column, then the
            ' manufacture date, then the expiry date.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)


        ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)


        ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)


        Else
            ' When none of those columns is visible, focus goes to the first visible column, as
            ' found in the current row.
            For I = 0 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    J = I
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(J)
            KpGridW1.Focus()

        End If
        ' Lets pending focus and paint messages run before the list is hidden.
        Application.DoEvents()


        Application.DoEvents()
        ListSupplier.Visible = False

        Application.DoEvents()
' Every early exit lands here with the list still shown.
Cont:

    End Sub

    ''' <summary>
    ''' Shows either a barcode or batch image, or a parameter image, for the focused row. It falls
    ''' back to the placeholder resource whenever the key cell is empty or the file is missing or
    ''' unreadable.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ' The date text box is hidden on every cell change, even before firstActive is set.
        txtDate.Visible = False
        ' Until firstActive is True, no image is loaded.
        If firstActive = False Then Exit Sub
        ' The previous picture is kept so it can be disposed after being replaced, which releases
        ' the file lock that Image.FromFile holds.
        Dim OldImage As Image = ItemImage.Image


        ' The key column is the first visible one among BCN, manual batch and manual BCN. The path
        ' is BarcodeImagePath & "\" & value & ".jpg", so a value of 1001 loads 1001.jpg from that
        ' folder. In the BCN and manual BCN branches, the empty test looks at column 0, not at the
        ' cell used to build the path.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")

                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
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

        ' The old picture is disposed only if it was actually replaced. OldImage then takes the
        ' barcode picture so it can be released if a parameter picture overrides it.
        If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
        OldImage = ItemImage.Image

        ' When enabled, the parameter image overrides the barcode image. PNoImage chooses which of
        ' parameter columns 1 to 5 names the file, and any other value keeps the barcode picture.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then

            If PNoImage = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If


            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If


            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If


            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' If the parameter step replaced the barcode picture, that barcode picture is disposed
        ' here.
        If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()

    End Sub


End Class
