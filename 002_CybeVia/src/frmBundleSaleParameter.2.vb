' Validates a grid of bundle-sale parameter rows, spreads an item amount across the rows by
' quantity, and saves the changes before closing the form. Rows are scanned from the top until one
' with no parameter values, and the rows up to that point must fill every visible parameter and
' supplier cell. A failed check shows the shared message form, leaves YesNoClick at 0, focuses the
' offending cell and returns without saving. On success the grid changes are inserted, the grid
' total goes to GlobalConstant.tmpParameterAmount and YesNoClick becomes 1 before the form closes.
Imports System.Data.SqlClient
Partial Public Class frmBundleSaleParameter
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Checks run in a fixed order: blank parameters, then the amount split with its supplier check,
   ''' then the quantity match. InsertGridChanges is called only when all of them pass.
   ''' </summary>
   Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim RowNo As Integer
      'Code on 02/05/2012
      Dim tmpFinalRowNo As Integer = 1
      For RowNo = tmpFinalRowNo To KpGridW1.Grid.RowCount - 1
         If KpGridW1.Grid.Rows(RowNo).Cells(0).Value = Nothing Then Exit For
      Next
      RowNo = RowNo - 1
      'END : Code on 02/05/2012

      For RowNo = 0 To KpGridW1.Grid.Rows.Count - 1
         ' The first row whose five parameter cells are all Nothing ends the check, so rows below
         ' it are never validated.
         If KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param1).Value = Nothing And _
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param2).Value = Nothing And _
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param3).Value = Nothing And _
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param4).Value = Nothing And _
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param5).Value = Nothing Then
            Exit For
         End If
         ' Len of an empty or Nothing value is 0, so a visible blank cell fails, while hidden
         ' parameter columns are exempt. Only the first blank cell of a row, in order Param1 to
         ' Param5, is reported.
         If Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param1).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param1) : Exit Sub
         ElseIf Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param2).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param2) : Exit Sub
         ElseIf Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param3).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param3) : Exit Sub
         ElseIf Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param4).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param4) : Exit Sub
         ElseIf Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param5).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param5) : Exit Sub
         End If
      Next RowNo

      Dim tmpCumQty As Double = 0
      For RowNo = 0 To KpGridW1.Grid.Rows.Count - 1
         ' Stops at the first row with no Param1 value. Rows after it get no amount and no
         ' supplier check.
         If KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Param1).Value = Nothing Then
            Exit For
         End If
         ' Each row gets its share of the item amount in proportion to its quantity, e.g. 300 / 4
         ' * 1 = 75.00, rounded on the running quantity so the shares add up to the item amount.
         ' Rows before a failing supplier check keep their new amounts.
         Dim tmpPrevQty As Double = tmpCumQty
         tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_MainQty).Value)
         ' With tmpItemAmount 100, MainQty 3 and three rows of quantity 1, the rows get 33.33,
         ' then 66.67 - 33.33 = 33.34, then 100.00 - 66.67 = 33.33, which sum to 100.00. When
         ' MainQty is 0 the amount cells are left unchanged.
         If MainQty <> 0 Then KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Round(tmpItemAmount * tmpCumQty / MainQty, 2) - Math.Round(tmpItemAmount * tmpPrevQty / MainQty, 2), 2)
         ' The current row's amount has already been rewritten before its supplier check can
         ' abort.
         If Len(KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SupplierName).Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo : System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            KpGridW1.Focus() : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SupplierName) : Exit Sub
         End If
      Next

      ' With MainQty 0 this check is skipped. Otherwise the label text is compared with MainQty,
      ' and any difference blocks the save.
      If lblMainQty.Text <> MainQty And MainQty <> 0 Then
         YesNoClick = 0
         frmMsgOk.MsgImg.Image = My.Resources.AutoNo
         frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
         frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
         ' YesNoClick is set to 0 before the dialog. The save stops only if it is still 0, or is
         ' 27, after the dialog returns, so any other value lets the save go on despite the
         ' mismatch.
         If YesNoClick = 27 Or YesNoClick = 0 Then KpGridW1.Focus() : Exit Sub
      End If

      ' Reached only after every check has passed.
      InsertGridChanges()
      ' Every abort path leaves YesNoClick at 0, so 1 here marks a completed save. The grid total
      ' label is copied to the shared amount before the form closes.
      YesNoClick = 1 : GlobalConstant.tmpParameterAmount = lblGrdAmt.Text
      YesNoClick = 1 : Me.Close()
   End Sub
End Class
