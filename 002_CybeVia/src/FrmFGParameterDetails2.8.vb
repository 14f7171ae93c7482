' Builds, for the current row of the KpGridW1 grid, a per-parameter array of text values whenever
' one of the two parameter text boxes raises its validate or validated event. Each of the four
' validate handlers reloads the parameter settings for ItemGrpCode into the shared ConfigParam
' field and then walks parameters 1 to SrNo. A parameter whose PredefineN flag is 1 has its cell
' name converted through C_MS.MasterParaName2Code and prefixed with "@#@#@#", and any other
' parameter is copied from its cell as text. A separate handler hides txtNumber when it loses
' focus.
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry i is taken from column GrdTag_Param(i+1) of the current row. For example, with SrNo =
    ''' 3, Predefine1 = 1, Predefine2 = 0 and Predefine3 = 1, slot 0 gets "@#@#@#" plus the code for
    ''' Param1, slot 1 gets the raw Param2 text, slot 2 gets the prefixed code for Param3, and slots
    ''' 3 to 5 stay Nothing.
    ''' </summary>
    Private Sub txtParaOpen_Text_Validate(ByVal sender As Object) Handles txtParaOpen.Text_Validate
        ' The grid must have a current row; if CurrentRow is Nothing, this line throws before any
        ' settings are loaded.
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        ' The upper bound is 5, so the array has six slots (0 to 5), while the branches below can
        ' fill only slots 0 to 4; a slot with no matching branch, or at or beyond SrNo, stays
        ' Nothing.
        Dim MasterCodes(5) As String
        ' Reloaded on every event into the shared ConfigParam field, so code that later reads the
        ' field sees the settings for the current ItemGrpCode.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' SrNo sets how many parameters are processed; a value of zero or less skips the loop and
        ' leaves every slot Nothing.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            ' VB's And evaluates both sides, which costs nothing here since both are plain
            ' comparisons; only a flag equal to exactly 1 sends the parameter through the
            ' name-to-code lookup.
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ' The second argument is the parameter number (i + 1), and ItemGrpCode keeps the
                ' lookup on the same group whose settings were just loaded; the prefix lets these
                ' entries be told apart from ones copied as plain text.
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode))
            Else
                ' This nested chain repeats the index test because the outer chain combines index
                ' and flag, so a false flag falls through to here for any index.
                If i = 0 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value)
                ElseIf i = 1 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value)
                ElseIf i = 2 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value)
                ElseIf i = 3 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value)
                ElseIf i = 4 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same construction on the standard Validated event and loads ConfigParam again
    ''' instead of reusing the copy from the Text_Validate handler.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim MasterCodes(5) As String
        ' Overwrites ConfigParam once more; the value depends only on ItemGrpCode, so it matches
        ' the earlier load unless ItemGrpCode has changed in between.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode))
            Else
                If i = 0 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value)
                ElseIf i = 1 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value)
                ElseIf i = 2 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value)
                ElseIf i = 3 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value)
                ElseIf i = 4 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same steps for txtParaPredifine's Text_Validate event; it reads the same current-row columns
    ''' as the txtParaOpen handlers, whichever box raised the event.
    ''' </summary>
    Private Sub txtParaPredifine_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_Validate
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim MasterCodes(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ' Predefined parameters are converted from name to code exactly as in the
                ' txtParaOpen handlers, so both text boxes produce identical arrays for the same
                ' row and settings.
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode))
            Else
                If i = 0 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value)
                ElseIf i = 1 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value)
                ElseIf i = 2 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value)
                ElseIf i = 3 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value)
                ElseIf i = 4 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same construction again on txtParaPredifine's Validated event, with the same current-row
    ''' precondition and the same six-slot array.
    ''' </summary>
    Private Sub txtParaPredifine_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Validated
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim MasterCodes(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' As in the other handlers, SrNo above 5 reaches index 5, which matches no branch and is
        ' left Nothing.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                MasterCodes(i) = "@#@#@#" & CStr(C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode))
            Else
                If i = 0 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param1).Value)
                ElseIf i = 1 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param2).Value)
                ElseIf i = 2 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param3).Value)
                ElseIf i = 3 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param4).Value)
                ElseIf i = 4 Then
                    MasterCodes(i) = CStr(KpGridW1.Grid.Rows(CurRow).Cells(GrdTag_Param5).Value)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides txtNumber as soon as it loses focus, so the box shows only while it holds the focus.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

End Class
