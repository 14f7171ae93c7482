' Holds the form's display and entry handlers: it centres the form when first shown, and on each
' validation event of the two parameter text boxes it rebuilds an array of up to five parameter
' values from the grid's current row. Each of the four validation handlers reloads the
' configuration for ItemGrpCode into the shared ConfigParam and then reads the current row. It
' takes each slot as a looked-up code or as raw cell text, depending on that slot's Predefine
' flag. The logic is repeated in all four handlers, so a change to one must be copied to the
' others.
Imports System
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

    Private Sub frmItemPurchaseParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        ' The `/` operator yields Doubles, which are converted to Integers for the Point. For a
        ' 1920x1040 working area and an 800x600 form, the location is (560, 220). WorkingArea
        ' leaves out the taskbar, and the form is always placed on the primary screen, whichever
        ' screen it opens on.
        Me.Location = New System.Drawing.Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - (Me.Width / 2), System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - (Me.Height / 2))


    End Sub


    ''' <summary>
    ''' This handler takes only a sender, matching the custom Text_Validate event of txtParaOpen
    ''' rather than the standard validation signature.
    ''' </summary>
    Private Sub txtParaOpen_Text_Validate(ByVal sender As Object) Handles txtParaOpen.Text_Validate
        Dim i As Integer
        ' Every read below uses this row index, so the values always come from whichever grid row
        ' holds focus when the event fires.
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        ' Declaring the bound as 5 gives six slots (0 to 5). Only indexes 0 to 4 are ever
        ' assigned, so slot 5 stays Nothing.
        Dim ArrParaVal(5) As String

        ' This assigns the shared ConfigParam rather than a local, so any other code reading
        ' ConfigParam afterwards sees the configuration for the current ItemGrpCode.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        ' SrNo sets how many slots are filled. If it is 0 or less, the loop body never runs and
        ' every slot stays Nothing. With SrNo = 3, only slots 0 to 2 are built.
        For i = 0 To ConfigParam.SrNo - 1
            ' The predefined test comes first for each index. The Else branch is reached when the
            ' flag for that index is not 1, or when i is 5 or more; at 5 none of the inner tests
            ' match, so nothing is stored. VB's `And` evaluates both sides here, which only
            ' compares integers.
            If i = 0 And ConfigParam.Predefine1 = 1 Then 'FOR PREDEFINE Parameter Entry
                ' For a predefined slot, the cell text is passed to MasterParaName2Code together
                ' with the parameter number (1 for slot 0, up to 5 for slot 4), 0 and ItemGrpCode.
                ' The result is stored behind the literal marker prefix, which sets predefined
                ' slots apart from the raw cell text stored in the other slots.
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param1, CurRow).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then   'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param2, CurRow).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param3, CurRow).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param4, CurRow).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param5, CurRow).Value, 5, 0, ItemGrpCode)
            Else
                ' Each non-predefined slot keeps the cell value unchanged. Slot i reads column
                ' GrdTag_Param(i+1), so for example slot 2 reads GrdTag_Param3.
                If i = 0 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param1, CurRow).Value
                ElseIf i = 1 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param2, CurRow).Value
                ElseIf i = 2 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param3, CurRow).Value
                ElseIf i = 3 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param4, CurRow).Value
                ElseIf i = 4 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param5, CurRow).Value
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the same array build after txtParaOpen has passed standard validation, again reloading
    ''' ConfigParam first.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated
        Dim i As Integer
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim ArrParaVal(5) As String

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        ' Slot selection here matches the Text_Validate handler case by case: predefined slots get
        ' the prefixed code and the others get raw cell text.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param1, CurRow).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then   'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param2, CurRow).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param3, CurRow).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param4, CurRow).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param5, CurRow).Value, 5, 0, ItemGrpCode)
            Else
                If i = 0 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param1, CurRow).Value
                ElseIf i = 1 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param2, CurRow).Value
                ElseIf i = 2 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param3, CurRow).Value
                ElseIf i = 3 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param4, CurRow).Value
                ElseIf i = 4 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param5, CurRow).Value
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Repeats the build for the txtParaPredifine text box on its custom Text_Validate event, which
    ''' here carries EventArgs as well as the sender.
    ''' </summary>
    Private Sub txtParaPredifine_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_Validate
        Dim i As Integer
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim ArrParaVal(5) As String

        ' ConfigParam is reloaded on every event, so a change to ItemGrpCode between events takes
        ' effect without any other refresh.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param1, CurRow).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then   'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param2, CurRow).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param3, CurRow).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param4, CurRow).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param5, CurRow).Value, 5, 0, ItemGrpCode)
            Else
                If i = 0 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param1, CurRow).Value
                ElseIf i = 1 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param2, CurRow).Value
                ElseIf i = 2 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param3, CurRow).Value
                ElseIf i = 3 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param4, CurRow).Value
                ElseIf i = 4 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param5, CurRow).Value
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same build once txtParaPredifine has finished standard validation.
    ''' </summary>
    Private Sub txtParaPredifine_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Validated
        Dim i As Integer
        Dim CurRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim ArrParaVal(5) As String

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        ' With ConfigParam.Predefine1 = 1 and SrNo = 2, slot 0 gets the marker plus the code
        ' looked up for the cell text, and slot 1 gets GrdTag_Param2's raw value unless Predefine2
        ' is also 1.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param1, CurRow).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then   'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param2, CurRow).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param3, CurRow).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param4, CurRow).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then 'FOR PREDEFINE Parameter Entry
                ArrParaVal(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid(GrdTag_Param5, CurRow).Value, 5, 0, ItemGrpCode)
            Else
                If i = 0 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param1, CurRow).Value
                ElseIf i = 1 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param2, CurRow).Value
                ElseIf i = 2 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param3, CurRow).Value
                ElseIf i = 3 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param4, CurRow).Value
                ElseIf i = 4 Then
                    ArrParaVal(i) = KpGridW1.Grid(GrdTag_Param5, CurRow).Value
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The number entry box is hidden as soon as its text loses focus, so it only shows while it is
    ''' being edited.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    ''' <summary>
    ''' The handler is wired to txtLotNarration's Load event but does nothing when it fires.
    ''' </summary>
    Private Sub txtLotNarration_Load(sender As Object, e As EventArgs) Handles txtLotNarration.Load

    End Sub
End Class
