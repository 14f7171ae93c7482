' Runs a full-screen voucher form that starts a blank voucher on load, or reopens the voucher in
' ModVchCode when it is positive, and handles every keyboard shortcut in one KeyDown handler.
' ModVchCode is the shared state: print and delete only act when it is above zero, and Escape
' closes without asking only when it is zero. Every confirmation goes through a modal dialog that
' reports the choice in YesNoClick. A value of 0 (never set) or 27 aborts the action. Each dialog
' is disposed right after ShowDialog, so the next use gets a fresh default instance.
Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the form out like the other voucher screens, starts a blank voucher (newVchSetting
    ''' also loads VchSer, which gridcon reads) and reopens ModVchCode when one is given.
    ''' </summary>
    Private Sub frmVchPackingList2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormID = FormUniqueID()
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        newVchSetting()
        gridcon()
        ' LoadModify_InvData runs after gridcon, so an existing voucher is filled into a grid that
        ' is already set up.
        If ModVchCode > 0 Then LoadModify_InvData()
    End Sub

    Private Sub frmPhysicalStkTaking_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Only the first activation sets firstActive, and every later activation returns at once.
        If firstActive Then
            Exit Sub
        Else
            firstActive = True

        End If
    End Sub

    Private Sub frmPhysicalStkTaking_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged

    End Sub

    Private Sub frmPhysicalStkTaking_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim CntNum As Integer

        ' The print dialog opens once for each configured format. For example, with NoOfFormat = 2
        ' it shows twice, first with FormatName1 and then with FormatName2. There is no Exit Sub
        ' here, so the key is still checked against the shortcuts below.
        If (e.Control Or e.Alt) And e.KeyCode = Keys.P And ModVchCode > 0 Then
            For CntNum = 0 To VchSer.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = CntNum
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If CntNum = 0 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName1
                If CntNum = 1 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName2
                If CntNum = 2 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName3
                If CntNum = 3 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName4
                If CntNum = 4 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        End If

        ' The Boolean modifier and the key code are joined into a string key, such as "True"
        ' followed by the code. When either combination is a registered shortcut, the back screen
        ' gets that key and none of the local shortcuts below run. Otherwise the raw code is
        ' passed on, unless a list box or grid has focus.
        If GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode) Or GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode) Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        ElseIf Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If
        ' While the pending job list is open, Escape only closes it, clears the item text and
        ' returns focus to the job card field.
        If e.KeyCode = Keys.Escape And PenJobRefList.Visible Then
            PenJobRefList.Visible = False
            txtItm.TextBox1.Text = ""
            txtJobCardNo.Focus()
            Exit Sub
        End If
        ' An untouched new voucher closes at once: the first grid row has no item name and there
        ' is no party.
        If Me.Enabled And e.KeyCode = Keys.Escape And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 _
            And ModVchCode = 0 And txtParty2.TextBox1.Text = "" Then Me.Close() : Exit Sub
        If Me.Enabled And e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub
            Me.Close()
            e.Handled = True
            Exit Sub
        End If
        ' In Visual Basic, And binds tighter than Or, so this reads as (Alt+S or F2) and save
        ' enabled.
        If (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And cmdSave.Enabled = True Then
            cmdSave_Click(sender, e)
            Exit Sub
        End If
        If e.Alt And e.KeyCode = Keys.X Then
            ' The shortcut label also records the voucher's state. Any other text means the
            ' voucher is already cancelled, so Alt+X offers to reactivate it by turning the grid
            ' and save back on.
            If KpBackScreen1.lbl_Short26.Text <> "Alt. X - Cancel" Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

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
                ' The e-way bill and e-invoice cancellation dialogs run only when those numbers
                ' exist. Each dialog's result replaces YesNoClick, so declining there stops before
                ' the voucher itself is cancelled.
                If MasterStuctures.udtTransport.EWayBillNo <> "" Then
                    FrmCancelEWay.P_VchCode = ModVchCode
                    FrmCancelEWay.ShowDialog()
                    YesNoClick = FrmCancelEWay.P_IsEntryCancelled
                    FrmCancelEWay.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                End If
                If MasterStuctures.udtTransport.EInvIRN <> "" Then
                    FrmCancelEInvoice.P_VchCode = ModVchCode
                    FrmCancelEInvoice.ShowDialog()
                    YesNoClick = FrmCancelEInvoice.P_IsEntryCancelled
                    FrmCancelEInvoice.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                End If
                ' DoEvents lets pending window messages run before the form closes.
                MasterStuctures.CancelInvTransaction(ModVchCode)
                Application.DoEvents()
                Me.Close()
            End If
            Exit Sub
        End If


        ' This means Alt+D or F8, and it acts only on a voucher that has been saved.
        If (e.Alt And e.KeyCode = Keys.D Or e.KeyCode = Keys.F8) And ModVchCode > 0 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            DeleteInvTransaction(ModVchCode, False)
            ' After the delete, PackStatus is set back to 0 on the tran1 row for PenVchcode.
            C_EQ.RunSqlQueryExecute("UPDATE tran1 SET  PackStatus = " & 0 & " where vchcode = " & PenVchcode, 1, 0, "")
            Me.Close()
            Exit Sub
        End If


    End Sub

End Class
