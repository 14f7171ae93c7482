' Handlers for the inventory voucher form. They fill a grid row after an item is picked from the
' ListMasters list, validate the voucher number for blanks and duplicates, copy the voucher date
' into the job due date, and turn material centre names into codes on vchData. They also open the
' Material Centre master dialog to add or modify an entry. The dialogs report back through shared
' form state: YesNoClick, Master_F3 and Master_AltM are reset before a dialog opens and read after
' it closes, and EnterKey_NotValid is set whenever validation keeps focus on the field.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after an item is taken from ListMasters. It fills the row through ListMasters_ItemToRow, sets both
    ''' quantities to F4MainQty (default 0), recalculates, then moves to the next input cell.
    ''' </summary>
    Private Sub F4Setting(Optional F4MainQty As Double = 0)
        Dim tmpI1 As Integer
        Dim tmpCPosition As Integer = GrdTag_ItmName
        Dim tmpStr1 As String = ListMasters.TextBox1.Text

        ' Records the current row and the item-name column in form-level fields before the item
        ' entry runs.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        ' Set before the item entry runs, so the flag is already true during that call.
        tmpEnterFromListMasters = True
        ' RunSynchronously runs the item entry before the quantity lines below, so its row changes are already
        ' in place.
        Dim tmpTask = New Task(AddressOf ListMasters_ItemToRow)
        tmpTask.RunSynchronously()

        ' DoEvents lets pending UI messages run so the grid reflects the new item before the
        ' quantities are written.
        Application.DoEvents()
        ' Both quantity cells get the same value, formatted to 2 decimals; with the default, each
        ' shows zero.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(F4MainQty, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(F4MainQty, 2)
        ' Recalculates the main quantity cell first, then the quantity cell, then the row-level
        ' quantity, and last the sub-quantity.
        GridCellEditCalculate(GrdTag_MainQty, 0, False)
        GridCellEditCalculate(GrdTag_Qty, 0, False)
        GridEditCalculate(GrdTag_Qty, 0, False)
        Application.DoEvents()
        GridCellEditCalculate(GrdTag_SubQty, 0, False)
        Application.DoEvents()
        Application.DoEvents()


        Application.DoEvents()

        Application.DoEvents()
        ' This global completion flag is raised only after all recalculation has run.
        GlobalVariables.tmptestEnter_ProcessComplete = True

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCPosition)
        ' Items whose unit is "N.A." skip the quantity columns: the cursor starts from the net
        ' amount column instead of the item name.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If
        ' Searches right of the current cell for the first visible column whose grdTypes entry is
        ' 1, i.e. the next input column.
        For tmpI1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpI1).Visible = True And grdTypes(tmpI1) = 1 Then
                tmpCPosition = tmpI1 : Exit For
            End If
        Next
        ' The cursor moves to the column found unless it is already there, or it sits on net
        ' amount and the target is at or before net amount. If no later input column was found,
        ' tmpCPosition keeps its starting value and the cursor goes to the first cell of the next
        ' row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCPosition And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And tmpCPosition <= GrdTag_NetAmt) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpI1)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub

    Private Sub ListMasters_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Leave
        ' The pick list is hidden as soon as it loses focus.
        ListMasters.Visible = False
    End Sub

    Private Sub txtDateNepali_Load(sender As Object, e As EventArgs) Handles txtDateNepali.Load
        ' Copies the voucher date's TextDateBefore into the job due date's text, start and before
        ' values, then stores it on vchData as the job-work date.
        tmpDatekeypress = True
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextBox1.Text
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextDateStart = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextDateBefore = txtDateNepali.TextDateBefore

        vchData.JobworkDate = txtJobDueDate2.TextDateBefore
    End Sub
    Private Sub txtDateNepali_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateNepali.Text_GotFocus
        Dim tmpI As Integer, tmpTabPg As Integer = 0

        SubSideWays_All_GotFocus = True
        ' Finds the index of the tab page titled "Billing Info."; if no tab has that title, the
        ' call after the loop uses page 0.
        For tmpI = 0 To TabControl1.TabCount - 1
            If TabControl1.TabPages(tmpI).Text = "Billing Info." Then
                tmpTabPg = tmpI
                SideWaysSetting(tmpTabPg, txtDateNepali)
                Exit For
            End If
        Next
        SideWaysSetting(tmpTabPg, txtDateNepali)

        Application.DoEvents()
        tmpDualDate_gotFoucs = True
    End Sub

    Private Sub txtVchNo_Load(sender As Object, e As EventArgs) Handles txtVchNo.Load
    End Sub

    Private Sub txtVchNo_Text_Validate(ByVal sender As System.Object) Handles txtVchNo.Text_Validate
        Dim VchNo As String
        Dim tmpStr As String = ""

        ' While the form's opacity is 0, no voucher-number validation runs.
        If Me.Opacity = 0 Then
            Exit Sub
        End If
        If VchSer.NumberType = 1 Then
            If Trim(txtVchNo.TextBox1.Text) = "" Then
                ' YesNoClick is reset before the dialog, so any close that leaves it unchanged
                ' counts as No and focus stays on the voucher number.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Voucher Number is Blank. Do you want to Continue ?"
                frmMsgYesNo.cmdOk.Text = "Yes"
                frmMsgYesNo.cmdCancel.Text = "No"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then
                    EnterKey_NotValid = True
                    txtVchNo.Focus()
                    Exit Sub
                End If
            End If
        ElseIf VchSer.NumberType = 0 Then
            'user defined
            If Trim(txtVchNo.TextBox1.Text) = "" Then
                ' With user-defined numbering a blank number only gets an OK message; validation
                ' continues only if the dialog sets YesNoClick to a non-zero value.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Voucher Number is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 0 Then
                    EnterKey_NotValid = True
                    txtVchNo.Focus()
                    Exit Sub
                End If
            End If
        ElseIf VchSer.NumberType = 2 Then

        End If
        VchNo = txtVchNo.TextBox1.Text
        ' Right-aligns the number to 20 characters before the duplicate lookup, e.g. "15" becomes
        ' 18 spaces plus "15"; longer input is not cut.
        VchNo = VchNo.PadLeft(20, " "c)
        ' A non-empty result is the message to show for a duplicate; an empty result lets
        ' validation pass.
        tmpStr = C_MS.GetCheckDuplicateVch(InventryVchtype, tmpSeriescode, VchNo, ModVchCode, VchSer.DuplicateVch, CompanyInfoIxdatix.BooksFrom_Roman, CompanyInfoIxdatix.NepaliCompany)
        ' With DuplicateVch 0 the user gets a Yes/No choice, with 1 only an OK message. In both
        ' cases a YesNoClick of 0 or 27 rejects the number.
        If VchSer.DuplicateVch = 0 Then
            If tmpStr <> "" Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = tmpStr
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then

                    txtVchNo.Focus()
                    EnterKey_NotValid = True
                    Exit Sub
                End If
            End If
        ElseIf VchSer.DuplicateVch = 1 Then


            If tmpStr <> "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = tmpStr
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    txtVchNo.Focus()
                    EnterKey_NotValid = True
                    Exit Sub
                End If
            End If
        End If
        ' When ModVchCode is 0, the job ID copies the voucher number and the job process takes the
        ' master name for code 1443.
        If ModVchCode = 0 Then
            txtJobID.TextBox1.Text = txtVchNo.TextBox1.Text
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(1443)
        End If
    End Sub

    Private Sub txtVchNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.Text_KeyDown
        If e.KeyCode = Keys.F7 Then
            ' F7 fills the field with the last voucher number of the current series.
            txtVchNo.TextBox1.Text = C_MS.GetLastVchNo(tmpSeriescode)

        End If

    End Sub

    Private Sub txtMatCent_Load(sender As Object, e As EventArgs) Handles txtMatCent.Load

    End Sub


    Private Sub txtMatCent_Text_Change(sender As Object, e As EventArgs) Handles txtMatCent.Text_Change

        ' For these two entry types the second material centre copies the first, except for
        ' voucher types 6 and 8.
        If txtType2.TextBox1.Text = "Against Production Order" Or txtType2.TextBox1.Text = "Purchase Requisitions" Then
            If InventryVchtype <> 6 And InventryVchtype <> 8 Then
                txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
            End If
            If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Then
                vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            End If
        End If

        ' For types 6, 8 and 31, both names are looked up in master group 11 and stored as codes:
        ' the second field as Party, the first as MatCent.
        If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        End If
    End Sub

    Private Sub txtMatCent2_Text_Change(sender As Object, e As EventArgs) Handles txtMatCent2.Text_Change
        ' Mirrors the first field's handler, so editing either field refreshes both codes for
        ' these voucher types.
        If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)

            vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        End If
        vchData.Party = vchData.Party

    End Sub

    Private Sub txtMatCent2_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMatCent2.Text_GotFocus
        txtMatCent2.BringToFront()
        txtMatCent2.TextListValid = TextListValid.ValidTrue
    End Sub

    Private Sub txtMatCent2_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMatCent2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then

            ' F3 or Alt+C adds a master only if the user has add permission. The dialog returns
            ' the new name through Master_F3, and an empty value means nothing was added.
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name and selected, so the text box and list
            ' agree.
            txtMatCent2.ListBox1.Items.Clear()
            txtMatCent2.ListBox1.Items.Add(Master_F3)
            txtMatCent2.ListBox1.SelectedIndex = 0
            txtMatCent2.TextBox1.Text = Master_F3
            ' Both shared return values are cleared so the next dialog starts empty.
            Master_F3 = "" : Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"
            ' Alt+M or Ctrl+M opens the dialog for the code of the name currently typed, if the
            ' user has modify permission; the edited name comes back through Master_AltM.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtMatCent2.ListBox1.Items.Clear()
            txtMatCent2.ListBox1.Items.Add(Master_AltM)
            txtMatCent2.ListBox1.SelectedIndex = 0
            txtMatCent2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class
