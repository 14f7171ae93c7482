' Handles keyboard commands for the packing-list voucher form, and the dialog that spreads a grid
' row's quantity across alternate and sub units. The KeyDown handler first runs a print pass with
' one modal print dialog per configured format. It then writes the key to the back-screen shortcut
' label and handles Escape, save, cancel or reactivate, and delete. Quit, cancel and delete each
' ask for confirmation through a dialog that reports the choice in the shared YesNoClick, where 0
' or 27 aborts. callAltSubQty loads the current grid row into frmQtyOtherUnit and writes the
' shared tmp values back when YesNoClick returns 1.
Imports GALRAZO.NewMasterService

Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The print check is a separate If, so a print key press still falls through to the shortcut
    ''' and command handling below it.
    ''' </summary>
    Private Sub frmPhysicalStkTaking_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Ctrl+P or Alt+P prints only when ModVchCode is positive, so an unsaved entry with code 0
        ' cannot be printed.
        If (e.Control Or e.Alt) = True And e.KeyCode = Keys.P And ModVchCode > 0 Then
            ' Runs once per configured format. For example, NoOfFormat = 3 opens the print dialog
            ' three times, using FormatName1 to FormatName3 in turn. Only loop indices 0 to 4 have
            ' a format name assigned below.
            For loopFormatNo = 0 To VchSer.udtConfigPrintOpt.NoOfFormat - 1

                frmVchPrint.FormatNumber_Pos = loopFormatNo

                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3    'PackingList
                frmVchPrint.VchType = InventryVchtype
                ' The series code is looked up from the series name and the inventory voucher
                ' type, so the print dialog gets a code rather than the displayed name.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If loopFormatNo = 0 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName1
                If loopFormatNo = 1 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName2
                If loopFormatNo = 2 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName3
                If loopFormatNo = 3 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName4
                If loopFormatNo = 4 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName5

                ' The print dialog is modal, so each format's dialog must close before the next
                ' iteration sets up the next format.
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()

            Next
        End If


        ' Concatenating the Boolean modifier with the key code gives keys such as "True80" for
        ' Alt+P. If either the Alt or the Ctrl form is registered, the label gets the "True"
        ' prefix.
        If ShortcutUniverse(e.Alt & e.KeyCode) = True Or ShortcutUniverse(e.Control & e.KeyCode) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' The label is left alone while a list box or the grid has focus.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And _
                    Me.ActiveControl.GetType.Name <> "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            ' Escape closes at once only when the first row's item name is empty and ModVchCode is
            ' 0. Any other Escape goes through the quit confirmation.
            If e.KeyCode = Keys.Escape And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 _
                And ModVchCode = 0 Then
                Close()
            ElseIf e.KeyCode = Keys.Escape Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.lblTitle.Text = "Quit ?"
                frmMsgYesNo.MsgImg.Text = "Quit ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub
                Close()
                e.Handled = True
            ElseIf ((e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2) And cmdSave.Enabled = True Then
                Call cmdSave_Click(sender, e)
            ElseIf e.Alt = True And e.KeyCode = Keys.X Then
                ' The text of lbl_Short26 also serves as the voucher state. When it reads "Alt. X
                ' - Cancel" the voucher is active and Alt+X cancels it. Any other text means Alt+X
                ' reactivates it and restores that text.
                If KpBackScreen1.lbl_Short26.Text <> "Alt. X - Cancel" Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' Reactivating hides the cancel marker and re-enables editing and saving.
                    ' Nothing is written to the database in this branch.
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

                    ' An e-way bill number on the transport details must be cancelled through its
                    ' own dialog first. A result of 0 or 27 stops the whole cancellation before
                    ' any local change.
                    If udtTransport.EWayBillNo <> "" Then
                        FrmCancelEWay.P_VchCode = ModVchCode
                        FrmCancelEWay.ShowDialog()
                        YesNoClick = FrmCancelEWay.P_IsEntryCancelled
                        FrmCancelEWay.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    End If

                    ' The e-invoice IRN is checked after the e-way bill, with the same abort rule,
                    ' so the local cancel runs only after both outside cancellations succeed or
                    ' are not needed.
                    If udtTransport.EInvIRN <> "" Then
                        FrmCancelEInvoice.P_VchCode = ModVchCode
                        FrmCancelEInvoice.ShowDialog()
                        YesNoClick = FrmCancelEInvoice.P_IsEntryCancelled
                        FrmCancelEInvoice.Dispose()
                        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    End If

                    CancelInvTransaction(ModVchCode)
                    ' Pending window messages are processed before the form closes after the
                    ' cancellation.
                    Application.DoEvents()
                    Close()
                End If
            ElseIf ((e.Alt And e.KeyCode = Keys.D) Or e.KeyCode = Keys.F8) And ModVchCode > 0 Then
                Dim ErrMsg As String = ""
                Dim StrQuery As String
                ' A non-empty message from RistrictRefModify blocks the delete. The message is
                ' shown in an OK box owned by frmMain, and the handler exits without asking for
                ' confirmation.
                ErrMsg = Trim(C_MS.RistrictRefModify(ModVchCode, False))
                If Len(ErrMsg) > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                    frmMsgOk.lblMsg.Text = ErrMsg
                    frmMsgOk.ShowDialog(frmMain)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                DeleteInvTransaction(ModVchCode, False)

                ' After the delete, PackStatus is set back to 0 on the tran1 row whose vchcode
                ' equals PenVchcode.
                StrQuery = "UPDATE tran1 SET  PackStatus = " & 0 & " " & _
                "where vchcode = " & PenVchcode & ""
                C_EQ.RunSqlQueryExecute(StrQuery, 1, 0, "")

                Close()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the row's main unit equals its sub unit. Itm is not read in the shown
    ''' code.
    ''' </summary>
    Private Sub callAltSubQty(ByVal Itm As udtMasterItem)

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> _
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            YesNoClick = 0

            ' The alternate-unit section of the dialog is shown only when the alternate unit
            ' differs from the main unit.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> _
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = True
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = _
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = False
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> _
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = True
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = _
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = False
            End If

            frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            ' Conversion factors are formatted to the configured alternate-unit and sub-unit
            ' decimal places before the dialog receives them.
            frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.GrdTag_Unit = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)

            frmQtyOtherUnit.GrdTag_MainUnit = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            frmQtyOtherUnit.GrdTag_AltUnit = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            frmQtyOtherUnit.GrdTag_SubUnit = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            frmQtyOtherUnit.GrdTag_ConFTypeAU = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value)
            frmQtyOtherUnit.GrdTag_ConFTypeSU = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value)
            frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline

            ' Places the dialog 50 pixels below the current cell's top, measured from the form.
            ' For example, a cell top of 120 with the grid at 200 gives 370.
            frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
            frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal

            ' A negative main quantity is passed as a flag so the dialog can handle negative
            ' entries.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                frmQtyOtherUnit.tmpNegativeQty = True
            Else
                frmQtyOtherUnit.tmpNegativeQty = False
            End If

            ' EnterKey_NotValid is reset before the dialog opens.
            EnterKey_NotValid = False
            frmQtyOtherUnit.HidePricePacking = True
            frmQtyOtherUnit.ShowDialog(Me)
            frmQtyOtherUnit.Dispose()

            ' A main quantity that is still zero is rebuilt only when the sub-unit conversion type
            ' reads "AltUnit/SubUnit". The other two matched forms leave it unchanged.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                    ' Main quantity becomes tmpSubQty divided by the alternate factor, rounded to
                    ' 2 decimals. For example, 24 divided by 12 gives 2.00.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(CDbl(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(CDbl(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                End If

            End If
            ' Only an accepted dialog (YesNoClick = 1) copies the shared tmp factors and
            ' quantities into the row, each formatted to its configured decimals. UpdateRowSetting
            ' is then called with the row index and two zeros.
            If YesNoClick = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(tmpAltQty), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpSubQty), ConfInventoryVij.SubUnitDecimal)
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, 0, 0)
            End If
        End If
    End Sub

End Class
