' Partial form class for a work-order reference grid: the user drags the borderless window by its
' title label and saves the grid with cmdSave. The three label mouse handlers share drag, mousex
' and mousey, so MouseDown must run before MouseMove has any effect. The save handler validates
' the KpGridW1 rows, checks the adjusted quantity and any tracking numbers against stored data,
' then writes grid changes and optional input references. Every outcome is reported through
' CompInfo.YesNoClick, 1 on success and 0 on a failed check, before the form closes or returns.
Imports CybeVia.CommonControl
Imports DusrLib
Imports ADODB

Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        ' Stores the cursor's offset from the form's top-left corner so the window keeps the same
        ' grip point while it moves.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets mousex to the x position 
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top ' Sets mousey to the y position
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' drag is set only between MouseDown and MouseUp on the title label, so moving over the
        ' label without a pressed button does nothing.
        If drag Then
            'Check is mouse is down
            Top = Windows.Forms.Cursor.Position.Y - mousey
            ' Subtracting the stored offset keeps the form anchored: with the cursor at X 500 and
            ' mousex 40, Left becomes 460.
            Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False 'Sets drag to false
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Save is disabled at the end of a successful run, so repeated clicks or calls after that
        ' do nothing.
        If cmdSave.Enabled = False Then Exit Sub
        ' When reference regeneration is disabled, the form reports success and closes without
        ' running any validation.
        If BtnRegenrateRef.Enabled = False Then CompInfo.YesNoClick = 1 : Me.Close() : Exit Sub
        Dim RefNo As String = "" : Dim i As Integer
        ' Only the current row's Ref No is checked, against each row above it, walking upward to
        ' row 0; the check runs only when HideScreen is False.
        For i = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
            If Not HideScreen = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value Then
                ' Each failed check first shows the form if it is hidden and not yet shown, so the
                ' message box has a visible owner, then sets YesNoClick to 0 and returns.
                If HideScreen And Not formshown Then Me.Show() : formshown = True
                CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Windows.Forms.Application.DoEvents() : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Duplicate Ref No" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : KpGridW1.Focus() : Return
            End If
        Next
        For Each myRows As DataGridViewRow In KpGridW1.Grid.Rows
            ' Rows are read in order until the first one with no main quantity, which is treated
            ' as the end of the entered data.
            If KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_MainQty).Value = Nothing Then Exit For
            ' Builds a list like ",'A1','B''2'" with single quotes doubled, for use inside the SQL
            ' IN clause below.
            If KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_TrackingNo).Value <> Nothing Then RefNo = RefNo & ",'" & Replace(KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_TrackingNo).Value.ToString(), "'", "''") & "'"

            ' A parameter is required only when its cell is visible; a blank visible cell in any
            ' of the five columns rejects the save.
            If (KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param1).Visible = True) Or (KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param2).Visible = True) Or (KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param3).Visible = True) Or (KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param4).Visible = True) Or (KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Param5).Visible = True) Then
                If HideScreen And Not formshown Then Me.Show() : formshown = True
                CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Windows.Forms.Application.DoEvents() : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Blank Parameter Not Valid." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : KpGridW1.Focus() : Return
            End If

            ' The due date in the grid is converted from its text form and must not fall before
            ' the voucher date Dated.
            If SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(myRows.Index).Cells(GrdTag_Date).Value, False) < Dated Then
                If HideScreen And Not formshown Then Me.Show() : formshown = True
                CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Due date can't be old than Voucher date. " : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : KpGridW1.Focus() : Windows.Forms.Application.DoEvents() : Return
            End If
        Next

        'Parameter code can be change on job master 
        Dim mItem As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0)
        If (MasterStuctures.CheckMisMatch_Parameter(MsgRefInformation, ItemGridSrno, Vchcode, 0, Vchtype) = True) And (ConfInventoryVij.ParameterDetails = True) And (mItem.ParameterDet = True And Not mItem.ParameterDet = True) Then
            If HideScreen And Not formshown Then Me.Show() : formshown = True
            CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Windows.Forms.Application.DoEvents() : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = MsgRefInformation : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtReference.Visible = False : KpGridW1.Focus() : Return
        End If

        ' Both totals are formatted with the same QtyDecimal setting before the comparison, so
        ' they match whenever their formatted values are equal.
        MainQty = KPCurrencyFormat(MainQty, ConfInventoryVij.QtyDecimal)
        tmpItemMainQty = KPCurrencyFormat(tmpItemMainQty, ConfInventoryVij.QtyDecimal)
        If Not MainQty = tmpItemMainQty Then
            If HideScreen And Not formshown Then Me.Show() : formshown = True
            CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. " & vbNewLine & "Item Qty. : " & MainQty & vbNewLine & "Ref. Qty. : " & tmpItemMainQty : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : KpGridW1.Focus() : Return
        End If

        If KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True And RefNo.Length > 0 Then
            Dim rsTrackingNumber As New Recordset : Dim sSql As String
            ' Removes the leading comma: ",'A','B'" becomes "'A','B'".
            RefNo = Microsoft.VisualBasic.Right(RefNo, RefNo.Length - 1)
            ' Finds tracking IDs stored for this master code (GridSrNo -1) that no longer appear
            ' in the grid.
            sSql = "SELECT TrackingID FROM WorkOrderProcessParameter where   GridSrNo =-1  and Mastercode =" & TmpMasterCode & " and  TrackingID Not IN (" & RefNo & ")  and  Len(TrackingID)>0   Group By TrackingID Order By TrackingID"
            rsTrackingNumber = C_EQ.RunTmpSqlQueryReturn(sSql, 1)
            ' Asks once for each missing tracking ID. A reply of 0 or 27 closes the recordset and
            ' leaves the form open with nothing saved.
            If rsTrackingNumber.RecordCount > 0 Then
                While Not rsTrackingNumber.EOF
                    If HideScreen And Not formshown Then Me.Show() : formshown = True
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.save
                    frmMsgYesNo.lblTitle.Text = "Tracking No. Not Found ?"
                    frmMsgYesNo.lblMsg.Text = "Tracking No. : " & rsTrackingNumber.Fields("TrackingID").Value & " is not found." & ControlChars.NewLine & "Do you want to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then                    'No
                        rsTrackingNumber.Close()
                        Exit Sub
                    End If
                    rsTrackingNumber.MoveNext()
                End While
            End If
            rsTrackingNumber.Close()
        End If

        ' Disabled before any insert so that the guard on the first line stops a second save.
        cmdSave.Enabled = False
        Call InsertGridMCChanges()
        If GenerateInputRef = True And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
            ' Input references need both GenerateInputRef and the configuration flag. When the
            ' same-process skip option is on, they are written only if PartyCode differs from
            ' MCCode.
            If ConfInventoryVij.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC = False Then
                Call InsertInputRefrences()
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC = True And PartyCode <> MCCode Then
                Call InsertInputRefrences()
            End If
        End If
        CompInfo.YesNoClick = 1 : Me.Close()
    End Sub
End Class
