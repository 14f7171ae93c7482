' Handles the form's keyboard shortcuts. Escape asks before closing, and Alt+R reloads the
' parameter rows stored for this item's grid serial plus 1000, but only when the item groups
' match. F12 either copies a reference to the current parameter set or pastes one back, and Alt+S
' or F2 runs save. Dialog answers come back through the shared YesNoClick value, which frmMsgYesNo
' leaves behind after it closes. The reload and paste paths both clear grid cells first, then
' refill the grid through LoadGridModify2.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub frmItemPurchaseParameter_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Escape Then
            ' YesNoClick is reset before the dialog, so the form closes only when the dialog sets
            ' it to 1. It is reset again after the close.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close() : YesNoClick = 0

        ElseIf e.KeyCode = Keys.R And e.Alt = True Then
            ' Alt+R acts only for master items; other voucher types ignore it.
            If Vchtype = enumObjectType.MasterItem Then
                Dim StoredGrpCode As Long = 0
                Dim CurrentGrpCode As Long = 0
                Dim cmbrec As New ADODB.Recordset
                Dim cmbsql As String = ""
                ' Finds the first stored row by Srno for this form, voucher type and offset
                ' serial. For example, grid serial 3 looks up ItemSrno 1003. That row's item code
                ' gives the group the stored parameters belong to. Quotes in FormID are doubled so
                ' the value can sit inside the SQL string literal.
                cmbsql = "SELECT  top 1 itemcode  " & _
                        "FROM VchItemParameterDetails " & _
                        " where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & ItemGridSrno + 1000 & _
                        " and vchtype = " & Vchtype & _
                        "  order by Srno "
                cmbrec = C_EQ.RunTmpSqlQueryReturn(cmbsql, 1)
                If cmbrec.RecordCount > 0 Then
                    StoredGrpCode = C_MS.MasterCode2ParGrpCode(CLng(cmbrec.Fields("itemcode").Value))
                End If
                CurrentGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
                Dim mudtItemGroup As New MasterStuctures.udtMasterItemGrp
                mudtItemGroup = LoadItemGrpMaster(StoredGrpCode)
                If mudtItemGroup.ParameterConfigType = 0 Then StoredGrpCode = -1
                mudtItemGroup = LoadItemGrpMaster(CurrentGrpCode)
                If mudtItemGroup.ParameterConfigType = 0 Then CurrentGrpCode = -1
                ' Groups whose ParameterConfigType is 0 were set to -1 above, so two unconfigured
                ' groups compare equal and the reload goes ahead. StoredGrpCode stays 0 when no stored
                ' row is found.
                If Not CurrentGrpCode = StoredGrpCode Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Warning"
                    frmMsgOk.lblMsg.Text = "Item Group is Different."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    Exit Sub
                End If

                Dim i As Integer, j As Integer
                ' Every cell is blanked first, so values from the current item cannot linger in
                ' cells that the stored set leaves empty.
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    For j = 0 To KpGridW1.Grid.ColumnCount - 1
                        KpGridW1.Grid.Rows(i).Cells(j).Value = ""
                    Next
                Next
                LoadGridModify2(ItemGridSrno + 1000)
            End If
        ElseIf e.KeyCode = Windows.Forms.Keys.F12 Then
            ' After the dialog, 1 takes the copy branch and 0 takes the paste branch. Because the
            ' value is preset to 1, copy is the outcome unless the dialog changes it.
            YesNoClick = 1
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Paste."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Paste"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                ' Copy stores only the voucher code and grid serial in the shared Temp variables.
                ' No cell values are copied, and paste later reloads from the stored serial.
                Temp_VchCode = Vchcode
                Temp_GridSrNo = ItemGridSrno
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Copied Successfully !"
                frmMsgOk.lblMsg.Text = "Parameter Details Copied Successfully !"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf YesNoClick = 0 Then
                ' A Temp_VchCode of -1 means nothing has been copied yet.
                If Temp_VchCode = -1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Can't Paste"
                    frmMsgOk.lblMsg.Text = "Please copy parameter first !"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                Dim m As Integer
                Dim x As Integer
                ' m becomes the first column that is visible in row 0, and it serves as the key
                ' column for finding the end of the filled rows. If no column is visible, m stays
                ' 0.
                For x = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(0).Cells(x).Visible = True Then
                        m = x
                        Exit For
                    End If
                Next

                Dim i As Integer, j As Integer
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    ' Clearing stops at the first row whose key cell is empty, so it treats the
                    ' filled rows as a block starting at the top. Rows below that point are left
                    ' as they are.
                    If Len(KpGridW1.Grid.Rows(i).Cells(m).Value) = 0 Then
                        Exit For
                    End If
                    For j = 0 To KpGridW1.Grid.ColumnCount - 1
                        KpGridW1.Grid.Rows(i).Cells(j).Value = Nothing
                    Next
                Next
                ' Refills the grid from the rows stored under the copied grid serial, passed as is
                ' without the 1000 offset.
                LoadGridModify2(CInt(Temp_GridSrNo))
            End If

        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Windows.Forms.Keys.F2 Then
            ' Save shortcuts do nothing while the save button is disabled, matching what a mouse
            ' click would allow.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            Call cmdSave_Click(sender, e)
        End If
    End Sub
End Class
