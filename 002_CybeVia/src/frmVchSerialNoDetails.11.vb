' Handles serial-number detail entry in a grid, where overlay controls (txtDesc, ListSupplier,
' txtDateB) collect a value, write it into the current row and then move the current cell on.
' GridCellEditCalculate keeps a row's main, alternate and sub quantities consistent, using the
' form-level conversion types (tmpAltContype, tmpSubContype) and factors (tmpConFAU, tmpConFSU).
' The supplier list can also open the account master to add or modify an account before committing
' it. The rest shows and stores an item image and turns a warranty month count into an expiry
' date.
Imports System.IO
Imports GALRAZO
Imports GALRAZO.MasterService


Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    '----------------------Variable declare for Grid Function Start (6)
    '----------------------Variable declare for Grid Function End (6)

    '##########################Function for Grid Data Enter and Cal-> Start(6)
  
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer, ByVal rowIndex As Integer)
        ' Alternate quantity is derived before sub quantity because two of the sub-unit branches
        ' below read AltQty, so they must see the value just written. For example, with
        ' tmpAltContype equal to AltUnit/MainUnit, tmpConFAU = 12 and main qty 2, AltQty becomes
        ' 24; for any other type it becomes main qty divided by the factor.
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value, 2 * 1.0)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFAU, 2 * 1.0)
            End If

            ' Four cases, chosen by comparing tmpSubContype with unit-name pairs: SubUnit/MainUnit
            ' multiplies main qty, MainUnit/SubUnit divides main qty, AltUnit/SubUnit divides the
            ' freshly computed AltQty, and any other string multiplies AltQty by tmpConFSU.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value, 2 * 1.0)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU, 2 * 1.0)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU, 2 * 1.0)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value, 2 * 1.0)
            End If
        End If

        ' Editing the alternate quantity recomputes only SubQty; MainQty is left as it is, so the
        ' two branches that read MainQty still use the old main value.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value, 2 * 1.0)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU, 2 * 1.0)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU, 2 * 1.0)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value, 2 * 1.0)
            End If

        End If
    End Sub

    ''##########################Function for Grid Data Enter and Cal-> End(6)

    Private Sub txtDesc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Load

    End Sub
    ''' <summary>
    ''' Escape leaves the overlay open and the cell unchanged.
    ''' </summary>
    Private Sub txtDesc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim uaa As GALRAZO.MasterService.udtStkBalance
        If e.KeyCode = Keys.Enter Then
            Dim i, p1 As Integer
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            p1 = KpGridW1.Grid.CurrentCell.ColumnIndex
            i = 0
            ' Finds the first visible cell to the right in the current row; if none exists, p1
            ' keeps the current column, and that sends the code below to the next row.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    p1 = i
                    Exit For
                End If
            Next

            txtDesc.Visible = False
            ' The typed text is stored before focus returns to the grid, so the value is not lost
            ' when the overlay is hidden.
            KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            txtDesc.Visible = False

            KpGridW1.Focus()
            ' Lets the grid process the focus change before the value is written again and the
            ' current cell is moved.
            System.Windows.Forms.Application.DoEvents()

            ' In date mode the text is written to the cell a second time after the refocus; in any
            ' other mode the date editor's text is cleared.
            If txtDesc.TextLoadType = TextLoadType.DateDDMMText Then
                KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            Else
                txtDateB.TextBox1.Text = ""
            End If
            System.Windows.Forms.Application.DoEvents()

            ' VB evaluates And before Or, so this reads (column <> p1 And column <> 85) Or p1 >
            ' 85. From column 3 with column 5 next visible, p1 = 5 and the cell moves there; with
            ' no later visible column, control goes to column 0 of the next row, or to Save on the
            ' last row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> p1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or p1 > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(p1)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hiding the overlay on focus loss keeps it from covering the grid after the user clicks away.
    ''' </summary>
    Private Sub txtDesc_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Text_LostFocus
        txtDesc.Visible = False
    End Sub
    Private Sub txtSrNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSrNo.Text_LostFocus
        txtSrNo.Visible = False
    End Sub
#Region "Supplier List near to description column"
    Private Sub ListSupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListSupplier.Load

    End Sub
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown

        ' F3 is honoured only with the Account_Add right. Master_F3 is cleared before the dialog
        ' and read after it, so an empty value means nothing was added; otherwise the new name
        ' becomes the list's only entry and falls through to the Enter handling below, committing
        ' it at once.
        If e.KeyCode = Keys.F3 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            GlobalConstant.Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim i, p1, p12 As Integer
        p1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        p12 = p1
        i = 0
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                p1 = i
                Exit For
            End If
        Next
        ' The selected list text is always written to the supplier column, even if the current
        ' cell is elsewhere.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = ListSupplier.TextBox1.Text
        ' An empty selection shows a message and returns; the list stays visible, so the user can
        ' choose again.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then
            Exit Sub
        Else
            ' Same navigation rule as the description editor: go to the next visible column,
            ' otherwise to the next row or to Save.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> p1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or p1 > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(p1)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()

                End If
            End If
        End If
        System.Windows.Forms.Application.DoEvents()

        System.Windows.Forms.Application.DoEvents()
        ' The list is hidden only after a non-empty value has been committed.
        ListSupplier.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region
    Private Sub txtDateB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateB.Load

    End Sub
    Private Sub txtDescList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescList.Load

    End Sub

    Private Sub ItemImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.Click

    End Sub
    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        ' The viewer is given both the image and its source path.
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()

    End Sub
    ''' <summary>
    ''' A failed load saves nothing. On success the image is written to the configured image folder,
    ''' named after the current row's first-column value plus .jpg, so loading a new image for the
    ''' same row replaces the earlier file.
    ''' </summary>
    Private Sub ItemImage_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        If e.Error IsNot Nothing Then Exit Sub
        ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
    End Sub
    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        ' Only a right click opens the picker; the chosen path becomes ItemImage.ImageLocation,
        ' which loads the picture, and a completed load is saved by ItemImage_LoadCompleted.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim file As New OpenFileDialog() With {.Title = "Choose a Profile Photo", .InitialDirectory = "%USERPROFILE%\My Documents\Downloads", .Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif", .FilterIndex = 2, .RestoreDirectory = True}
            If file.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ItemImage.ImageLocation = (file.FileName)
            End If
        End If
        ' Focus returns to the grid after any mouse button, whether or not a file was chosen.
        KpGridW1.Focus()
    End Sub

    Private Sub txtWarrantyMonth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrantyMonth.Load

    End Sub

    Private Sub txtWarrantyMonth_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrantyMonth.Text_Change
        ' Adds the entered months to Me.Dated for the expiry label; Val gives 0 for non-numeric
        ' text, so the label then shows Dated itself.
        lblWarMonth.Text = Format(DateAdd("m", Val(txtWarrantyMonth.TextBox1.Text), Me.Dated), "dd-MM-yyyy")
    End Sub
    Private Sub txtWarrantyMonth_Text_Validate(sender As Object) Handles txtWarrantyMonth.Text_Validate
        ' Stored only on validation, not on each keystroke; Val("12.6") is 12.6 and CInt rounds it
        ' to 13, while 12.5 rounds to the even 12.
        WarrantyMonth = CInt(Val(txtWarrantyMonth.TextBox1.Text))
    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtDateB_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateB.Text_Validvij
        ' A message appears only when the editor reports an invalid entry with code "Error_1"; it
        ' quotes TextDateEnd as the latest allowed receive date.
        If InValidEntry = True And errString = "Error_1" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Receive date can't be greater than Vch date . " & Format(txtDateB.TextDateEnd, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
        End If
    End Sub


End Class
