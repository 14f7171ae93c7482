' Collects parameter-wise stock rows in a grid and validates them against the item's totals before
' saving them. On save, cmdSave_Click makes a first pass that fills blank amounts and requires
' supplier names. It then compares the label totals with MainQty and MainAmount, and makes a
' second pass that checks predefined parameter names against the master. Only then does it call
' InsertGridChanges, set YesNoClick to vbOK and close the form. A failed check shows frmMsgOk,
' focuses the grid and leaves the form open, with YesNoClick left at 0.
Imports System.Windows.Forms

Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim Rowid As Integer
        Dim i As Integer
        Dim J As Integer
        Dim k As Integer
        Dim FinalPara As Integer
        Dim ParaCode As Long

        For Rowid = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(Rowid).Cells(0).Value = Nothing Then Exit For
        Next
        Rowid = Rowid - 1
        ' The first pass treats the first row with a blank value in any visible parameter column
        ' as the end of the data. Blank cells in hidden columns do not stop it.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If (KpGridW1.Grid.Columns(GrdTag_Param1).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param1).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param2).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param3).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param4).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param5).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing) Then
                Exit For
            End If
            ' A blank amount gets the row's share of the item amount, in proportion to its
            ' quantity. For example, MainAmount 1000, MainQty 50 and a row quantity of 10 give
            ' 1000 / 50 * 10 = 200, formatted to 2 decimals.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = Nothing Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount / MainQty * KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 2)
            ' The check tests the cell's own Visible flag, so a row whose supplier cell is hidden
            ' needs no supplier name.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Visible = True Then
                ' YesNoClick is reset before each dialog, so an aborted save leaves 0 rather than
                ' vbOK.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                ' Processes pending window messages before the dialog's texts are set and it is
                ' shown.
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next

        ' The comparison is exact, and CDbl throws if the label text is not numeric.
        If CDbl(lblMainQty.Text) <> MainQty Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Only a YesNoClick of 27 or 0 after the dialog aborts. Any other value left by
            ' frmMsgOk lets the save continue past this check.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        If CDbl(lblAmount.Text) <> MainAmount Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter wise Stock Amount is not matched with the Item's Stock Amount."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' The item group's configuration supplies SrNo, the number of parameters to check, and a
        ' Predefine flag for each one.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' The second pass uses the same end-of-data rule as the first, so both passes cover the
        ' same rows.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If (KpGridW1.Grid.Columns(GrdTag_Param1).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param2).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param3).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param4).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing) OrElse (KpGridW1.Grid.Columns(GrdTag_Param5).Visible And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing) Then
                Exit For

            End If
            ' k runs from 0 to SrNo - 1 and maps to parameter k + 1. A parameter is looked up only
            ' when its Predefine flag is 1, and when SrNo is 0 no row is checked.
            For k = 0 To ConfigParam.SrNo - 1
                If k = 0 And ConfigParam.Predefine1 = 1 Then
                    ParaCode = 0
                    ' The And operator does not short-circuit, so the master lookup runs even for
                    ' a hidden column. Only a visible column with a lookup result of 0 is reported
                    ' as invalid.
                    If KpGridW1.Grid.Columns(GrdTag_Param1).Visible And C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value), 1, ParaCode, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' The message shows a 1-based row number, while i is 0-based.
                        frmMsgOk.lblMsg.Text = "Invalid Paramater1 in Row No " & i + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then

                    ParaCode = 0
                    ' This is the same check as for parameter 1, passing 2 as the parameter number
                    ' to the lookup.
                    If KpGridW1.Grid.Columns(GrdTag_Param2).Visible And C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value), 2, ParaCode, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater2 in Row No " & i + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then

                    ParaCode = 0
                    ' This is the same check for parameter 3.
                    If KpGridW1.Grid.Columns(GrdTag_Param3).Visible And C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value), 3, ParaCode, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater3 in Row No " & i + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then

                    ParaCode = 0
                    ' This is the same check for parameter 4.
                    If KpGridW1.Grid.Columns(GrdTag_Param4).Visible And C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value), 4, ParaCode, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater4 in Row No " & i + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then

                    ParaCode = 0
                    ' This is the same check for parameter 5.
                    If KpGridW1.Grid.Columns(GrdTag_Param5).Visible And C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value), 5, ParaCode, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater5 in Row No " & i + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5)
                        KpGridW1.Focus()
                        Exit Sub
                    End If

                End If
            Next k
        Next i

        ' Grid changes are written only after every row and total check above has passed.
        InsertGridChanges()

        ' The vbOK value tells the caller that the data was accepted and saved.
        YesNoClick = vbOK
        Me.Close()
    End Sub


    Private Sub frmItemParamColmner_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The form is centered on the primary screen's working area, which excludes the taskbar.
        ' For example, a 1920-wide area and an 800-wide form give X = 960 - 400 = 560.
        Me.Location = New Point(CInt(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2))
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' The date editor is hidden whenever a grid cell gains focus.
        txtDate.Visible = False
    End Sub

    Private Sub KpGridW1_RegionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.RegionChanged

    End Sub
End Class
