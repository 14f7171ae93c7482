' Validates and saves the serial numbers entered in a grid for one item, and handles this form's
' keyboard shortcuts. Escape asks before quitting when the first cell holds data. Ctrl/Alt+S or F2
' runs the save, and Ctrl/Alt+G on the grid generates numbers. The save checks run in a fixed
' order: blank suppliers, the filled-row count, duplicates inside the grid, then duplicates found
' by IsSerialDuplicate. Any failed check stops the save before InsertGridChanges writes anything.
' InsertCheckGridChanges stages one grid row's serial in a temporary table and reports any serial
' that appears more than once there or in other items' stock.
Imports System.Runtime.InteropServices
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigSerialNo1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape And Len(KpGridW1.Grid.Rows(0).Cells(0).Value) > 0 Then
            ' The cell is cleared before the dialog opens, so it stays cleared even if the user
            ' chooses not to quit.
            If KpGridW1.Visible And KpGridW1.Focused Then KpGridW1.Grid.CurrentCell.Value = ""
            ' YesNoClick is reset first, so only an explicit answer of 1 closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()
            Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' While saving is disabled, the save and generate shortcuts below are both ignored.
        If (Not cmdSave.Enabled) Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            If (Not cmdSave.Enabled) Then Exit Sub
            cmdSave_Click(sender, e)
        End If

        ' And binds tighter than Or, so this reads as (Ctrl+G or Alt+G), and the active control's
        ' type name must also be exactly "KPGridW".
        If (e.Control And e.KeyCode = Keys.G Or e.Alt And e.KeyCode = Keys.G) And (Me.ActiveControl.GetType.Name = "KPGridW") Then
            cmdGenNumber_Click(sender, e)
            Exit Sub
        End If
    End Sub



    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim TmptoRowIndex As Integer
        ' This finds the first empty row from index 1. If no row is empty, the loop ends with the
        ' counter at RowCount.
        For TmptoRowIndex = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(TmptoRowIndex).Cells(0).Value = Nothing Then Exit For
        Next
        ' This gives the index of the last filled row. With RowCount 5 and rows 0–2 filled, 3
        ' becomes 2. With all five filled, 5 becomes 4.
        TmptoRowIndex = TmptoRowIndex - 1

        For Cnt As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Rows after the first empty serial are never checked.
            If KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_SerialNum).Value = Nothing Then Exit For
            ' A blank supplier is rejected only while the supplier column is visible.
            If Len(KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_Supplier).Value) = 0 And KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_Supplier).Visible Then

                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose() : KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_Supplier) : Exit Sub

            End If
        Next


        ' The grid counts as partial unless the last filled index equals RowCount-1. In the 5-row
        ' example, 2 ≠ 4, so it is partial. When FullQtyAllocation is set, a partial grid is
        ' refused; otherwise the user is asked.
        If KpGridW1.Grid.RowCount - 1 <> TmptoRowIndex And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Can't Save - serial numbers Less than the opening quantity are not allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus() : Exit Sub
        ElseIf KpGridW1.Grid.RowCount - 1 <> TmptoRowIndex And Not GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation Then
            YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            System.Windows.Forms.Application.DoEvents()
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Non-Matching of serial number as per opening. Do you want to save partial serial number information."
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' A YesNoClick of 0 or 27 abandons the save; any other answer goes on to the duplicate
            ' checks.
            If YesNoClick = 0 Or YesNoClick = 27 Then KpGridW1.Focus() : Exit Sub
        End If

        Dim intFromRowIndex, intToRowIndex As Integer
        ' Every filled row is compared pairwise. The message shows the later duplicate as a
        ' 1-based row number.
        For intToRowIndex = 0 To KpGridW1.Grid.RowCount - 1
            ' Each pair is compared once, with the inner row always after the outer one. The scan
            ' stops at the first empty row.
            If KpGridW1.Grid.Rows(intToRowIndex).Cells(0).Value = Nothing Then Exit For
            For intFromRowIndex = intToRowIndex + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(intFromRowIndex).Cells(0).Value = Nothing Then Exit For
                If KpGridW1.Grid.Rows(intFromRowIndex).Cells(0).Value = KpGridW1.Grid.Rows(intToRowIndex).Cells(0).Value Then
                    YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Serial No : " & intFromRowIndex + 1 & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus() : Exit Sub
                End If
            Next
        Next

        For Cnt As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_SerialNum).Value = Nothing Then Exit For
            ' This is a per-row check against stored serials for ItemCode; the first hit stops the
            ' save.
            If MasterStuctures.IsSerialDuplicate(KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_SerialNum).Value, 0, 0, ItemCode, 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Serial No : " & KpGridW1.Grid.Rows(Cnt).Cells(GrdTag_SerialNum).Value
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        ' Disabling save before writing also makes the KeyDown shortcuts exit early during the
        ' write.
        cmdSave.Enabled = False
        InsertGridChanges()
        CompInfo.YesNoClick = 1 : Me.Close() : Exit Sub

    End Sub

    Private Function InsertCheckGridChanges(ByRef rowIndex As Integer, ByRef StartingNumber As String) As Boolean
        On Error GoTo Err_
        InsertCheckGridChanges = False
        GlobalVariables.MsgBoxString = 0
        Dim Rs As ADODB.Recordset = New ADODB.Recordset
        ' Removing this row's earlier staged entry means retyping a cell replaces its serial
        ' instead of adding another one.
        Rs = GlobalConstant.C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer where  GridSN = " & rowIndex, 1, 0, "")
        Dim IntFromRowindex As Integer = rowIndex
        ' Single quotes are doubled so the serial stays inside its SQL string literal.
        Rs = GlobalConstant.C_EQ.RunSqlQueryExecute("Insert into  TmpCheckItemSerialNumer (SerialNo,GridSN,ItemCode) VALUES  ( '" & Replace(StartingNumber, "'", "''") & "', " & rowIndex & ",0) ", 1, 0, "")

        ' The query unions other items' serials that have MainQty > 0 with every staged row. A
        ' serial counts as a clash if it appears more than once, so two grid rows holding the same
        ' serial also match. ICode is null when no stock row holds that serial.
        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn("select  top 1 count ( SerialNo) as j ,SerialNo, (SELECT  top 1 ItemCode FROM ItemSerialNumer where SerialNo = v.SerialNo and MainQty > 0 ) as ICode from (SELECT  SerialNo,ItemCode FROM ItemSerialNumer   where  MainQty > 0  and ItemCode <> " & ItemCode & "  union all select SerialNo,ItemCode from  TmpCheckItemSerialNumer) as v   group by SerialNo HAVING COUNT(SerialNo) > 1", 1)
        If Rs.RecordCount > 0 Then
            InsertCheckGridChanges = True
            ' MsgBoxString stays 0 unless the clash has an owning item code.
            If Not IsDBNull(Rs.Fields("ICode").Value) Then GlobalVariables.MsgBoxString = Rs.Fields("ICode").Value
        End If
        Rs.Close()
        Exit Function
' Any error lands here and is raised again to the caller.
Err_:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Class
