' Handles a job card voucher form's keyboard shortcuts, and cancels a voucher by flagging its
' header row and deleting its dependent rows. Key presses lead to closing the form, picking a
' process, saving, cancelling or reactivating, deleting, printing in each configured format, and
' moving to the next or previous voucher in the same series. Most of these shortcuts act only when
' ModVchCode is above zero, meaning an existing voucher is loaded. Moving between vouchers clears
' the form with NewBlankVchSetting, sets ModVchCode to the new code, and then calls Modify to load
' it.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports GALRAZO.InventryVoucherUDT


Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    'Master Info


    Public Function CancelInvTransaction(ByVal tmpVchcode As Long) As Boolean
        ' The header row in tran1 is kept and flagged Cancelled = -1, with VchRemark stored in
        ' t15; single quotes are doubled so the remark stays inside the SQL string literal.
        C_EQ.RunSqlQueryExecute("update tran1 set Cancelled = -1 ,t15='" & Replace(VchRemark, "'", "''") & "'  where Vchcode = " & tmpVchcode, 1, 0, "")
        ' Each statement from here on removes that voucher's rows from one dependent table,
        ' matched on Vchcode, while the tran1 header stays in place.
        C_EQ.RunSqlQueryExecute("Delete from Tran2 where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from Settlement where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from BillSettlement where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from MultiVchOtherInfo where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from MasterOpening where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from VchTransport where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from VchOtherInfo where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from GSTSummary where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from MasterBinItem where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from MultiVchOtherInfo where Vchcode = " & tmpVchcode, 1, 0, "")




        C_EQ.RunSqlQueryExecute("Delete from ItemSerialNumer where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from ItemParameterDetails where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from gstinfo where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from batchdetails where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from ItemMRPWiseDetails where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from VchItemRef where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from VchJobDetails where Vchcode = " & tmpVchcode, 1, 0, "")

        C_EQ.RunSqlQueryExecute("Delete from LabourCharges where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from TrackFinishGoods where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from VchGatePassRef where Vchcode = " & tmpVchcode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("delete  from JobCard where Vchcode = " & tmpVchcode, 1, 0, "")

        ' True is returned once every statement has been issued; the results of the individual
        ' statements are not read.
        Return True

    End Function
    Private Sub frmJobCardCreation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim i As Integer
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.Alt = True And e.KeyCode = Keys.A Then
            cmdPickProcess_Click(sender, e)
        ElseIf e.KeyCode = Keys.S And e.Control = True Or e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf ModVchCode > 0 And e.Alt = True And e.KeyCode = Keys.X Then
            ' The shortcut label also acts as state: when it does not read "Alt. X - Cancel", the
            ' loaded card is treated as cancelled and Alt+X offers to reactivate it instead.
            If KpBackScreen1.lbl_Short26.Text <> "Alt. X - Cancel" Then
                ' YesNoClick is reset before the dialog opens so an old answer cannot pass as
                ' consent; a result of 0 or 27 (Escape) stops the action.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Job Card ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' The editing controls are enabled again and the cancelled markers hidden before
                ' ActivateJobCard runs. The label is then restored so that the next Alt+X cancels.
                cmdSave.Enabled = True
                Label6.Visible = False
                txtDateNepali.Enabled = True
                txtVchNo.Enabled = True
                txtParty.Enabled = True
                txtBom.Enabled = True
                txtProcessbom.Enabled = True

                lblCancel.Visible = False
                Label6.Text = ""
                ActivateJobCard(ModVchCode)
                txtDateNepali.Focus()
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' After a cancel the form closes instead of reloading the voucher.
                CancelInvTransaction(ModVchCode)
                Me.Close()
            End If

        ElseIf ModVchCode > 0 And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Control = True Or e.KeyCode = Keys.D And e.Alt = True) Then
            ' F8, Ctrl+D or Alt+D delete the loaded voucher after confirmation, passing False as
            ' the second argument to DeleteInvTransaction, and then close the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            DeleteInvTransaction(ModVchCode, False)
            Me.Close()


        ElseIf (e.Control = True Or e.Alt = True) And e.KeyCode = Keys.P And ModVchCode > 0 Then
            ' The print dialog opens once for each configured format, and i picks the format name.
            ' For example, NoOfFormat = 2 shows two dialogs, using FormatName1 and then
            ' FormatName2. An index above 4 sets no format name in that pass.
            For i = 0 To VchSer.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = i
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                ' The series code is looked up again from tmpSeriesName on every pass through the
                ' loop.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If i = 0 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName1
                If i = 1 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName2
                If i = 2 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName3
                If i = 3 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName4
                If i = 4 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next

        ElseIf (e.KeyCode = Keys.PageDown) And ModVchCode > 0 Then
            PageDown_ModifyNextVch()

        ElseIf (e.KeyCode = Keys.PageUp) And ModVchCode > 0 Then
            PageUp_PageDown_ModifyPrvVch()

        ElseIf (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Up) Then

        End If
    End Sub
    Private Sub PageDown_ModifyNextVch()
        Dim NxtVchCode As Long
        ' A code above zero means a next voucher exists in the same series; any other value shows
        ' the "No more records found." message.
        NxtVchCode = ModifyNextVch(ModVchCode, vchData.SeriesCode)
        If NxtVchCode > 0 Then
            ' The form is cleared before ModVchCode changes, so Modify loads the new voucher into
            ' empty fields rather than on top of the old values.
            NewBlankVchSetting()
            ModVchCode = NxtVchCode

            Call Modify()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub
    Private Sub PageUp_PageDown_ModifyPrvVch()
        Dim NxtVchCode As Long
        ' This mirrors PageDown_ModifyNextVch, but asks ModifyPrvVch for the previous voucher in
        ' the series.
        NxtVchCode = ModifyPrvVch(ModVchCode, vchData.SeriesCode)
        If NxtVchCode > 0 Then
            NewBlankVchSetting()
            ModVchCode = NxtVchCode
            Call Modify()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

End Class
