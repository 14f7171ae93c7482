' Validates the item reference grid before saving and maps keyboard shortcuts to the save, cancel
' and schedule actions. The save handler runs its checks in a fixed order: duplicates within the
' grid, then per-row checks against stored references, blank parameters and due dates, then the
' item-level parameter match and the total quantity. The first failure shows a message, returns
' focus to the grid and leaves the form open with CompInfo.YesNoClick at 0. Only a full pass
' writes the grid through InsertGridMCChanges, sets YesNoClick to 1 and closes the form, so the
' caller reads YesNoClick to learn the outcome.
Imports GALRAZO

Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Each filled row's ref no is compared with each row above it, walking up from the row
        ' just before it to row 0.
        For Y As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
        ' The scan ends at the first row with no ref no, so filled rows below a gap are never
        ' compared.
        If KpGridW1.Grid.Rows(Y).Cells(Me.GrdTag_RefNo).Value = Nothing Then Exit For
        Dim m_CurrentRowIndex As Integer = Y - 1
        While m_CurrentRowIndex >= 0
            If KpGridW1.Grid.Rows(Y).Cells(Me.GrdTag_RefNo).Value = KpGridW1.Grid.Rows(m_CurrentRowIndex).Cells(Me.GrdTag_RefNo).Value Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                frmMsgOk.ShowDialog(Me)
                ' Disposing the default frmMsgOk instance makes the next reference to it create a
                ' fresh form.
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
            m_CurrentRowIndex -= 1
        End While
        Next

        For Each m_GridRow As DataGridViewRow In KpGridW1.Grid.Rows
            ' This pass is bounded by the main quantity column, not the ref no, so it can cover a
            ' different set of rows than the duplicate scan above.
            If KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_MainQty).Value = Nothing Then Exit For
            ' The trimmed ref no is checked for this party, item and voucher, and on a hit the
            ' text the helper put in MsgRefInformation is shown unchanged.
            If CheckMIRec_RefDuplicate(MsgRefInformation, Me.PartyCode, ItemMasterCode, Trim(KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_RefNo).Value), Me.Vchcode, Me.Vchtype) = True Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If
            ' A parameter cell counts as missing only when it is both blank and visible, so hidden
            ' parameter columns never block saving.
            If (KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param1).Value = "" And KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param1).Visible = True) Or (KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param2).Value = "" And KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param2).Visible = True) Or (KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param3).Value = "" And KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param3).Visible = True) Or (KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param4).Value = "" And KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param4).Visible = True) Or (KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param5).Value = "" And KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Param5).Visible = True) Then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Not Valid."
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' YesNoClick was reset to 0 before the dialog, so closing it without an answer, or
                ' a value of 27, aborts the save; any other value lets the row go on to the date
                ' check.
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

            ' Formatting both sides to dd-MMM-yyyy and converting them back drops the time of day,
            ' so only calendar days are compared: a due date one day before the voucher date
            ' fails, while one on the same day passes whatever the times.
            If CType(Format(GlobalConstant.SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(m_GridRow.Index).Cells(Me.GrdTag_Date).Value, False), "dd-MMM-yyyy"), Date) < CType(Format(Dated, "dd-MMM-yyyy"), Date) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Due date can't be old than Voucher date. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                KpGridW1.Focus()
                Application.DoEvents()
                Exit Sub
            End If
        Next


        Dim UDM_ItemMaster As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(ItemMasterCode)

        ' VB's And does not short-circuit, so CheckMisMatch_Parameter runs every time, but its
        ' result blocks saving only when the inventory parameter setting and the item master's
        ' ParameterDet flag are both on.
        If CheckMisMatch_Parameter(MsgRefInformation, ItemGridSrno, Vchcode, 0, Vchtype) And ConfInventoryVij.ParameterDetails And UDM_ItemMaster.ParameterDet Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgRefInformation
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtReference.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()
            Exit Sub
        End If


        ' The total in MainQty must equal tmpItemMainQty unless RectypeAdjustID is 29.
        If MainQty <> tmpItemMainQty And RectypeAdjustID <> 29 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()
            Exit Sub
        End If


        Call InsertGridMCChanges()
        ' YesNoClick is set to 1 only after the grid is written, so the caller can tell a save
        ' from a cancel.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub FrmDelevryNoteRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape writes nothing and leaves YesNoClick at 0, which the caller sees the same way
            ' as an unsaved close.
            CompInfo.YesNoClick = 0
            Me.Close()
        ElseIf (e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt)) Then
            ' F2 and Alt+S reuse the Save button's handler, so the shortcuts run the same checks.
            cmdSave_Click(sender, e)
        ElseIf (e.KeyCode = Keys.A And e.Alt) Then
            cmdRefSchedule_Click(sender, e)
        End If
    End Sub
End Class
