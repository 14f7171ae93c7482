' Handles the quality-check voucher form's keyboard shortcuts. Escape asks before closing, Alt+S
' or F2 saves, and Alt+D or F8 deletes the QC details. Deletion first checks every tran1 row
' linked to ModVchCode with QCType above zero for adjusted references. Only when none is found
' does it delete those transactions, then the VchQCItems and VchQCItems_Parameter rows. BlankGrid
' resets the grid to a fixed set of numbered rows.
Imports ADODB
Imports GALRAZO
Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets firstActive on the first activation only; later activations find it True and do
    ''' nothing.
    ''' </summary>
    Private Sub frmPhysicalStkTaking_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If firstActive Then

        Else
            firstActive = True
        End If
    End Sub

    Private Sub BlankGrid()
        'GridBlanking
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub

    Private Sub frmVchQC_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Cleared before the prompt so a value left from an earlier dialog cannot count as an
            ' answer; 0 or Escape means stay.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = Keys.Escape Or YesNoClick = 0 Then Exit Sub
            Close()
            e.Handled = True
        End If
        If ((e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2) And cmdSave.Enabled = True Then cmdSave_Click(sender, e)
        ' While the status label still reads Pending there is nothing to delete, so only a notice
        ' is shown.
        If lblQCDone.Text = "QC Status : Pending" And ((e.Alt And e.KeyCode = Keys.D) Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And cmdSave.Enabled = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = "No QC Details found to delete."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf ((e.Alt And e.KeyCode = Keys.D) Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And cmdSave.Enabled = True Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' 27 is the Escape key code, matching the quit test above.
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            Dim recordsetsADO As New ADODB.Recordset
            recordsetsADO.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            recordsetsADO = C_EQ.RunSqlQueryReturn("SELECT * FROM tran1 where ExternalVchCode = " & ModVchCode & " and QCType > 0 ", 1)
            ' Every linked row is checked before anything is deleted; a non-empty result from
            ' RistrictRefModify for any one row aborts the whole delete.
            While recordsetsADO.EOF = False
                If Len(Trim(C_MS.RistrictRefModify(CLng(recordsetsADO("Vchcode").Value), True))) > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                    frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                recordsetsADO.MoveNext()
            End While
            ' Queried again because the first loop left the recordset at EOF.
            recordsetsADO = C_EQ.RunSqlQueryReturn("SELECT * FROM tran1 where ExternalVchCode = " & ModVchCode & " and QCType > 0 ", 1)
            While recordsetsADO.EOF = False
                DeleteInvTransaction(CLng(recordsetsADO("Vchcode").Value), True)
                recordsetsADO.MoveNext()
            End While
            ' Item and parameter rows go only after all linked transactions are deleted.
            C_EQ.RunSqlQueryExecute("delete  from VchQCItems where Vchcode = " & ModVchCode, 1, 0, "")
            C_EQ.RunSqlQueryExecute("delete  from VchQCItems_Parameter where Vchcode = " & ModVchCode, 1, 0, "")
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = "Quality Check Details deleted successfully."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Close()
        End If
    End Sub

End Class
