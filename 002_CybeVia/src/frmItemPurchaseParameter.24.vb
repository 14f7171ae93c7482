' Event handlers for a form whose grid rows each carry up to five parameter values. When
' txtParaPredifine validates, the current row's parameters are collected, and those the item
' group's configuration marks as predefined are turned from names into codes. All five are then
' passed with ItemCode, MCCode, BinCode, Dated and Vchcode to GetParameterStk_Balance, and the
' returned balance text is shown in lblStk. Button1 runs RegenrateBCN row by row, and inserting or
' deleting a row recalculates the grid. The handlers share form fields such as ConfigParam,
' ItemGrpCode, the GrdTag_Param column keys and tmpPrefix/tmpLength.
Imports GALRAZO.MasterService

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaPredifine_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_Validate
        Dim rowindex As Integer = KpGridW1.Grid.CurrentRow.Index
        ' The array has six slots, but only indexes 0 to 4 are filled. Slots at or past SrNo stay
        ' Nothing and are passed that way. For example, with SrNo = 3, Paras(3) and Paras(4) are
        ' never set.
        Dim Paras(5) As String
        Dim StkStr As GALRAZO.MasterService.udtParameterStkBalance

        ' The configuration is reloaded on every validation, so SrNo and the Predefine flags
        ' follow the current ItemGrpCode. The result also overwrites the shared ConfigParam field.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' If SrNo is 0, the range is 0 To -1, so the loop never runs and all five parameters go
        ' out as Nothing. Values above 5 only add passes that match no branch and assign nothing.
        For cnt As Integer = 0 To CInt(ConfigParam.SrNo - 1)

            ' For a predefined slot, the cell holds a name. It is converted with
            ' MasterParaName2Code using the 1-based parameter position, and the code is prefixed
            ' with the fixed "@#@#@#" marker.
            If cnt = 0 And ConfigParam.Predefine1 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode)
            ElseIf cnt = 1 And ConfigParam.Predefine2 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode)
            ElseIf cnt = 2 And ConfigParam.Predefine3 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode)
            ElseIf cnt = 3 And ConfigParam.Predefine4 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode)
            ElseIf cnt = 4 And ConfigParam.Predefine5 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode)
            Else
                ' Slots that are not predefined pass the cell's text unchanged.
                If cnt = 0 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1).Value)
                If cnt = 1 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2).Value)
                If cnt = 2 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3).Value)
                If cnt = 3 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4).Value)
                If cnt = 4 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5).Value)
            End If
        Next
        ' The two "" arguments and the final "" are fixed. Only Vchcode varies among the trailing
        ' arguments.
        StkStr = GlobalConstant.C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, Paras(0), Paras(1), Paras(2), Paras(3), Paras(4), "", "", Vchcode, "")
        lblStk.Text = StkStr.StkBalanceString
        lblStk.Visible = True
    End Sub

    ''' <summary>
    ''' Repeats the Text_Validate steps line for line, so any change to one handler must be copied
    ''' to the other to keep lblStk consistent.
    ''' </summary>
    Private Sub txtParaPredifine_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Validated
        Dim rowindex As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim Paras(5) As String
        Dim StkStr As GALRAZO.MasterService.udtParameterStkBalance

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        For cnt As Integer = 0 To CInt(ConfigParam.SrNo - 1)

            If cnt = 0 And ConfigParam.Predefine1 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode)
            ElseIf cnt = 1 And ConfigParam.Predefine2 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode)
            ElseIf cnt = 2 And ConfigParam.Predefine3 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode)
            ElseIf cnt = 3 And ConfigParam.Predefine4 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode)
            ElseIf cnt = 4 And ConfigParam.Predefine5 = 1 Then
                Paras(cnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode)
            Else
                If cnt = 0 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1).Value)
                If cnt = 1 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2).Value)
                If cnt = 2 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3).Value)
                If cnt = 3 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4).Value)
                If cnt = 4 Then Paras(cnt) = CStr(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5).Value)
            End If
        Next
        StkStr = GlobalConstant.C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, Paras(0), Paras(1), Paras(2), Paras(3), Paras(4), "", "", Vchcode, "")
        lblStk.Text = StkStr.StkBalanceString
        lblStk.Visible = True
    End Sub

    ''' <summary>
    ''' Leaving txtNumber hides it again.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        For cnt As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The loop stops at the first row whose five parameter cells are all empty, and later
            ' rows are skipped. For example, if rows 0 and 1 are filled and row 2 is empty,
            ' RegenrateBCN runs for rows 0 and 1 only.
            If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param5).Value = Nothing Then Exit Sub
            ' Passes the form's tmpPrefix and tmpLength along with the row index.
            RegenrateBCN(tmpPrefix, tmpLength, cnt)
        Next
    End Sub

    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        ' Rows were removed, so values that depend on the grid are recalculated.
        RecalculateGrid()
    End Sub

    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        ' Rows were added, so values that depend on the grid are recalculated.
        RecalculateGrid()
    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

End Class
