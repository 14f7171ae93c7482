' Handles keys pressed in the KpGridW1 grid of frmVchItemRef, all within its RowColEnter event. F9
' deletes a row. When a row's column 1 is empty, reaching a later column opens a reference search
' box with a list under it. Return on an empty parameter cell, or F3 on any parameter cell, opens
' a predefined-value picker, provided the column's entry in tmpParaSetting enables it. Return also
' rejects blank reference numbers and blank parameters, then moves the cursor to the next visible
' column, to the next row's RefNo cell, or to the Save button. The steps share state through form
' fields such as Master_F3, YesNoClick, RecTypeID and ItemMasterCode.
Imports CybeVia.LoadSQLCombo
Imports CybeVia.ERPDll.Common
Imports CybeVia.ERPDll
Imports CybeVia.ERPDll.DataBaseLayer
Imports CybeVia.ERPDll.DLL_PayRoll_ProfTax

Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

#Region "KpGridW1_RowColEnter"
    ''' <summary>
    ''' The checks run in a fixed order, and most branches end with Exit Sub. The first branch that
    ''' matches therefore decides what a key does, and e.Handled is set at the bottom only when no
    ''' branch has exited.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' F9 removes the row through KpGridW1_Row_DeleteRow and then stops, so deleting a row
        ' never falls into the navigation logic below.
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
        End If

        If e.KeyCode = Keys.F9 Then
            Exit Sub
        End If


        ' Escape is marked handled but is not returned early. It still passes through the
        ' reference-list check and then reaches the Handled assignment at the end.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

        ' This first blank-RefNo check runs before the reference list can open. Pressing Return on
        ' an empty RefNo cell therefore shows the error instead of the search popup.
        If e.KeyCode = Keys.Return Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                YesNoClick = 0
                ' DoEvents lets the image assignment take effect before the modal dialog shows.
                ' The dialog is disposed right after it closes, so each use gets a fresh instance.
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                KpGridW1.Focus() : Exit Sub
            End If
        End If

        ' Any key except F9 reaches this check, not only Return. It fires when column 1 of the
        ' current row is empty and the cursor is on ItemSrno, on Param1 or Param2, or on any
        ' column past ItemSrno. The user must first pick a reference before editing those cells.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno Or _
           KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or _
           KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or _
           KpGridW1.Grid.CurrentCell.ColumnIndex > GrdTag_ItemSrno) And _
           Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then

            ' RecTypeID 12, 29 and 59 fill RefList through LoadMIRECRef_JobRef. Every other type
            ' uses LoadMIRECRef. Both are keyed on ItemMasterCode.
            If RecTypeID = 12 Or RecTypeID = 29 Then
                LoadMIRECRef_JobRef(RefList, ItemMasterCode)

            ElseIf RecTypeID = 59 Then
                LoadMIRECRef_JobRef(RefList, ItemMasterCode)
            Else
                LoadMIRECRef(RefList, ItemMasterCode)
            End If

            ' The search box is cleared and sized to the current cell. Its Left and Top are the
            ' cell's display rectangle plus KpGridW1's own offset, so the box sits over the cell
            ' being edited.
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            ' The list spans the full grid width, 5 pixels below the search box. The method exits
            ' so that no navigation or Handled flag applies while the list is open.
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            Exit Sub
        End If


        ' Return on an empty Param1 cell may open the inline picker. Each tmpParaSetting entry is
        ' split on "@@@@@": element 1 equal to 1 enables the picker, and element 0 is later used
        ' as the maximum width. The entry is chosen by the column's offset from GrdTag_Param1, so
        ' a column two past Param1 reads entry 2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then

                ' The picker control is cleared and placed over the cell the same way as the
                ' reference search box. Its ListLoadType tells it which parameter slot it serves.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' The 2 ms sleep and DoEvents let the repositioned control repaint before it is
                ' shown and given focus.
                Threading.Thread.Sleep(2) : Application.DoEvents()
                txtParaPredifine.Visible = True : txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' A space followed by a backspace types one character and erases it, leaving the
                ' text empty but sending keystrokes to the focused picker. For Param1 this happens
                ' only when its list already holds items; the Param2 to Param5 blocks send the
                ' keys every time.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then System.Windows.Forms.SendKeys.Send(" ") : System.Windows.Forms.SendKeys.Send("{backspace}")
                Application.DoEvents()
                Exit Sub
            End If
        End If

        ' Param2 to Param5 repeat the Param1 logic with their own ListLoadType. Each still indexes
        ' tmpParaSetting by the column's offset from GrdTag_Param1.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And _
          e.KeyCode = Keys.Return And _
          Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Threading.Thread.Sleep(2) : Application.DoEvents()
                txtParaPredifine.Visible = True : txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And _
           e.KeyCode = Keys.Return And _
           Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Threading.Thread.Sleep(2) : Application.DoEvents()
                txtParaPredifine.Visible = True : txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And _
           e.KeyCode = Keys.Return And _
           Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Threading.Thread.Sleep(2) : Application.DoEvents()
                txtParaPredifine.Visible = True : txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And _
           e.KeyCode = Keys.Return And _
           Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Threading.Thread.Sleep(2) : Application.DoEvents()
                txtParaPredifine.Visible = True : txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If


        ' F3 on a parameter column opens the frmParameterPreDefine dialog when the column's
        ' setting flag is 1. The dialog receives the item group, the parameter's position (1 to 5)
        ' and the width limit from element 0 of the setting.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                ' Master_F3 is cleared before the dialog so that a leftover value from an earlier
                ' pick cannot be taken as a new choice. If it is still empty after the dialog
                ' closes, the pick counts as cancelled and the cell is left unchanged.
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                tmpPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpPara(0)
                frmParameterPreDefine.ShowDialog() : frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' The chosen value is written into the cell, and Master_F3 is cleared again.
                ' Control then falls through; F3 matches no Return branch below, so it only ends
                ' by setting Handled.
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' The same F3 picker flow for Param2, passing position 2 to the dialog.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                tmpPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpPara(0)
                frmParameterPreDefine.ShowDialog() : frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' The same F3 picker flow for Param3, passing position 3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                tmpPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpPara(0)
                frmParameterPreDefine.ShowDialog() : frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' The same F3 picker flow for Param4, passing position 4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                tmpPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpPara(0)
                frmParameterPreDefine.ShowDialog() : frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If

        ' The same F3 picker flow for Param5, passing position 5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
            Dim tmpPara() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpPara(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                tmpPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpPara(0)
                frmParameterPreDefine.ShowDialog() : frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
            End If
        End If


        ' Despite its name, VisibleCellWidth holds a column index. It starts at the current column
        ' and becomes the first visible column to its right. If none exists it keeps the current
        ' index.
        Dim VisibleCellWidth As Integer
        VisibleCellWidth = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim OldCell As Integer = VisibleCellWidth
        Dim J As Integer
        ' When a visible column is found, Exit For leaves J on that column. Otherwise the loop
        ' ends with J equal to ColumnCount. J is read below only when VisibleCellWidth differs
        ' from the current column, so it always points to a real visible column there.
        For J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                VisibleCellWidth = J
                Exit For
            End If
        Next J

        If e.KeyCode = Keys.Return Then
            ' This repeat of the blank-RefNo check guards the Return path that leads to
            ' navigation.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                KpGridW1.Focus() : Exit Sub
            End If

            ' A blank parameter under the cursor shows a Yes/No dialog with YesNoClick reset to 0
            ' beforehand. If the dialog leaves it at 0 or sets it to 27, the cursor jumps to row
            ' 0, column 0 and the handler stops. Any other value accepts the blank and lets
            ' navigation continue.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The same blank check and Yes/No prompt for Param2.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The same blank check and Yes/No prompt for Param3.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The same blank check and Yes/No prompt for Param4.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The same blank check and Yes/No prompt for Param5.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The test reads: not on the last visible column, and either not on column 75 or next
            ' visible column above 75. Example: standing on 75 with the next
            ' visible column at 80 still moves right.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> VisibleCellWidth And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or VisibleCellWidth > 75) Then
                ' Moves right to column J, the next visible column found by the loop above.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ' On the last visible column of the last row, Return sends focus to the Save
                ' button instead of wrapping around.
                cmdSave.Focus()
            Else
                ' Otherwise the cursor drops to the RefNo cell of the next row. After this
                ' assignment CurrentRow refers to that new row, so the test below checks the new
                ' row's column 0.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)
                ' If the new row is still empty and the quantity shown in lblMainQty equals
                ' MainQty, focus goes to Save. CDbl raises an exception if the label text is not
                ' numeric.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If
            End If

        End If

        ' Marks the key as consumed so the grid does not run its own handling after this code has
        ' moved the cursor. Branches that exit early skip this line.
        e.Handled = True

    End Sub

#End Region

End Class
