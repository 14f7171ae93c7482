' Handles the keyboard for a stock-taking voucher entry form and resets that form for a fresh
' voucher. Key presses are first matched against global shortcuts, then Escape, save,
' cancel/activate and delete are handled, each confirmation going through a modal dialog whose
' answer comes back in the shared YesNoClick value. ModVchCode identifies the voucher being
' edited, with 0 meaning a new one, and gates numbering and deletion. newVchSetting chooses the
' date and numbering mode, clears the voucher structure, and removes every scratch row tagged with
' this form's FormID.
Imports System.Security.Principal
Imports ThoughtWorks.QRCode.Codec
Partial Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form


    Private Sub frmPhysicalStkTaking_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim tmpShortcutUniverse As Boolean

        ' The lookup key joins the modifier flag and the numeric key code as text, so Alt+S gives
        ' "True83". A match is passed to the back screen and nothing else in this handler runs.
        tmpShortcutUniverse = ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode)
        If tmpShortcutUniverse = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        End If


        ' Keys typed while a list box or grid has focus are not forwarded to the back screen. Both
        ' name checks run because And does not short-circuit.
        tmpShortcutUniverse = Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW"
        If tmpShortcutUniverse = True Then
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If


        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' The dialog's answer arrives in YesNoClick, which is reset to 0 beforehand. Both 0
            ' (untouched) and 27 mean the form stays open.
            If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub


            Me.Close()
            e.Handled = True
        End If

        ' And binds tighter than Or, so this reads (Alt+S or F2) and save enabled. F2 alone saves
        ' while the button is enabled.
        If (e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2) And cmdSave.Enabled = True Then
            cmdSave_Click(sender, e)
        End If

        'cancel
        If e.Alt And e.KeyCode = Keys.X Then
            ' The shortcut label's text doubles as the cancel state. When it does not read "Alt. X
            ' - Cancel", the voucher is shown as cancelled, so Alt+X offers to reactivate it
            ' instead.
            If KpBackScreen1.lbl_Short26.Text <> "Alt. X - Cancel" Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' Reactivation undoes the cancelled look: the banner is hidden, the grid and save
                ' are re-enabled, and the label is restored so the next Alt+X cancels again.
                lblCancel.Visible = False
                KpGridW1.Enabled = True
                cmdSave.Enabled = True
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            Else
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' An e-way bill or e-invoice attached to the voucher must be cancelled through its
                ' own dialog first. That dialog's P_IsEntryCancelled replaces YesNoClick, and 0 or
                ' 27 aborts before the inventory entry is touched.
                If MasterStuctures.udtTransport.EWayBillNo <> "" Then
                    FrmCancelEWay.P_VchCode = ModVchCode
                    FrmCancelEWay.ShowDialog()
                    YesNoClick = FrmCancelEWay.P_IsEntryCancelled
                    FrmCancelEWay.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                End If

                If MasterStuctures.udtTransport.EInvIRN <> "" Then  'added on 24 Dec 2020 12.55
                    FrmCancelEInvoice.P_VchCode = ModVchCode
                    FrmCancelEInvoice.ShowDialog()
                    YesNoClick = FrmCancelEInvoice.P_IsEntryCancelled
                    FrmCancelEInvoice.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                End If

                ' The inventory cancellation runs only after every required external cancellation
                ' has been accepted. Pending UI messages are then processed before the form
                ' closes.
                CancelInvTransaction(ModVchCode)
                Application.DoEvents()
                Me.Close()

            End If
        End If

        'delete
        If (e.Alt And e.KeyCode = Keys.D Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And Len(Trim(C_MS.RistrictRefModify(ModVchCode, False))) = 0 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

            DeleteInvTransaction(ModVchCode, False)
            Me.Close()
        ElseIf (e.Alt And e.KeyCode = Keys.D Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And Len(Trim(C_MS.RistrictRefModify(ModVchCode, False))) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

    Private Sub newVchSetting()
        ' The date control is limited by the books-from date and shown in the configured date
        ' format. It is seeded with the series' last voucher date, which may be overwritten below.
        txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtDateNepali.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)

        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        If ModVchCode = 0 Then
            ' Numbering mode of the series: 0 fills a locked number box from the next number and
            ' keeps AutoVchNo, 1 lets the user type the number, and 2 hides number entry. None of
            ' this applies when an existing voucher is loaded.
            If C_MS.GetVchNo_Type(SelectVchSeriesCode) = 0 And (ModVchCode = 0) Then
                txtVchNo.Enabled = False
                txtVchNo.Visible = True
                lblVchno.Visible = True
                Dim tmp As GALRAZO.MasterService.udtVchSetting = C_MS.GetVchNumber(SelectVchSeriesCode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
                txtVchNo.TextBox1.Text = tmp.VchNo
                vchData.AutoVchNo = tmp.AutoVchNo
            ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True
            ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If

        ' A setting of 0 keeps the last voucher date of the series. Any other value uses today's
        ' date as day-month-year with hyphens.
        If VchSer.VchDateSetting = 0 Then
            txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        Else
            txtDateNepali.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        End If

        Dim objVchData As New GALRAZO.InventryVoucherUDT

        ' The voucher structure is cleared, and the grid array is resized to 1000 rows (indices 0
        ' to 999).
        vchData = objVchData.ClearForNew_InventryVch(vchData)
        ReDim vchData.GridInfo(999)

        ' Single quotes are doubled so the ID stays inside the SQL string literal, so a'b becomes
        ' a''b.
        Dim tmpFormID As String = Replace(FormID, "'", "''")

        ' Scratch tables hold working rows per open form, keyed by FormID. Clearing them here
        ' stops rows from an earlier entry in this form from leaking into the new voucher.
        C_EQ.RunTmpSqlQueryExecute("delete from ExportBilling where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods where  FormID = '" & tmpFormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("delete from VchTransport where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from JobCard where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BSunInfo where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  GSTSummary where  FormID = '" & tmpFormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  TDS where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TCS where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TranCostCenter where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchMatIssRecRef where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef2 where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & tmpFormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & tmpFormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBundleParameterDetails where  FormID = '" & tmpFormID & "' ", 1)

        ' Stock-taking tracking rows for this form are cleared the same way.
        C_EQ.RunTmpSqlQueryExecute("Delete from  PhysicalStkTrack where  FormID = '" & tmpFormID & "' ", 1)

        Dim tmpRow As Integer

        ' Each of the 1000 row slots gets a fresh 21-entry ItemDesc array (0 to 20). This relies
        ' on tmpUdtVchInfo already having at least 1000 elements.
        For tmpRow = 0 To 999
            ReDim tmpUdtVchInfo(tmpRow).ItemDesc(20)
        Next
    End Sub

End Class
