' Checks the parameter grid when the user saves, spreads the item amount over the rows by
' quantity, and closes the form only if every check passes. The checks run in a fixed order: blank
' parameters first, then supplier names while amounts are written, then the total quantity. Each
' failed check sets YesNoClick to 0, shows frmMsgOk with a message and leaves, and most of them
' put the cursor on the failing cell. On success it calls InsertGridChanges, sets YesNoClick to 1,
' copies the grid amount label into tmpParameterAmount and closes the form.
Imports System.Math
Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form

    'frmBundlePurcParameter Parameters for Purchase & Job Item

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim IFindBlank As Integer = 1
        Dim i As Integer
        Dim tmpInd = KpGridW1.Grid.RowCount - 1
        For i = IFindBlank To tmpInd
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        i = i - 1
 

        ' Rows are read from the top until the first row whose five parameter cells are all
        ' Nothing, so that row and every row after it are not checked.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing And _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing And _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing And _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing And _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing Then
                Exit For
            Else
                ' Len of Nothing is 0, so a visible parameter cell that is Nothing or empty fails
                ' here once any other parameter in the row is filled. A hidden column is never
                ' required, and the first blank cell from the left is the one reported.
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    ' Disposing the default frmMsgOk instance after ShowDialog means the next use
                    ' of frmMsgOk gets a new form, whose labels are set afresh.
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    ' Focusing the grid first and then setting CurrentCell puts the user on the
                    ' cell that failed, in the row the loop reached.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1)
                    Exit Sub
                End If
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2)
                    Exit Sub
                End If
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3)
                    Exit Sub
                End If
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4)
                    Exit Sub
                End If
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5)
                    Exit Sub
                End If
            End If
        Next

        Dim tmpInd1 = KpGridW1.Grid.Rows.Count - 1
        Dim tmpCumQty As Double = 0
        For i = 0 To tmpInd1
            ' This pass ends at the first row whose first parameter is Nothing, which can be
            ' earlier than where the check above stopped.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then Exit For
            ' Each row gets its share of the item amount in proportion to its quantity, rounded on
            ' the running quantity so the shares add up to the item amount. For example, an amount of 1000 with MainQty 4 gives 250.00 for a row of
            ' quantity 1. The amount is written before the supplier check, so rows above a failing
            ' row keep their new amount.
            Dim tmpPrevQty As Double = tmpCumQty
            ' CDbl turns a Nothing quantity into 0, so that row gets no share. Text that is not a
            ' number throws InvalidCastException here.
            tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value)
            ' With an amount of 100 and MainQty 3 over three rows of quantity 1, the rounded
            ' running totals are 33.33, 66.67 and 100, so the rows get 33.33, 33.34 and 33.33.
            ' When MainQty is 0 the amount cell keeps its old value. Math.Round rounds a midpoint
            ' to the even digit.
            If Me.MainQty <> 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Round(tmpItemAmount * tmpCumQty / Me.MainQty, 2) - Round(tmpItemAmount * tmpPrevQty / Me.MainQty, 2), 2)
            ' Only a visible supplier column is required. The failing row is selected and
            ' InsertGridChanges is not reached.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value) = 0 And _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Visible = True _
            Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next i

        ' CDbl needs numeric text in lblMainQty. The label's value must equal MainQty exactly, as
        ' Doubles, for the save to go on.
        If CDbl(lblMainQty.Text) <> Me.MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' YesNoClick is set to 0 before the dialog, so the save goes past a mismatch only if
            ' it holds some other value after frmMsgOk closes.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' InsertGridChanges runs only after the rows and the total quantity have passed the checks
        ' above.
        Call InsertGridChanges()
        YesNoClick = 1
        ' The label text is copied as it is shown, so tmpParameterAmount gets whatever format
        ' lblGrdAmt holds.
        tmpParameterAmount = lblGrdAmt.Text
        YesNoClick = 1
        Me.Close()
    End Sub

End Class
