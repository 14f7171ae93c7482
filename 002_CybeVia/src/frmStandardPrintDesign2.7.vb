' Two helpers turn text metrics into layout values for a print design, and both branch on whether
' txtLandScape.TextBox1.Text equals "N". GetTextSize maps a font size to a fixed count for that
' mode. GetTextFontSize works the other way round: it takes a text width, picks the largest Tahoma
' size that fits, and returns the font command, the spare width and the size through its ByRef
' arguments. Neither helper keeps any state between calls.
Imports System.Drawing.Text
Imports System.Management
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ThoughtWorks
Imports System.Security.Permissions

Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' P_Size is a String but is matched against Integer cases, so the match depends on VB's
    ''' implicit numeric conversion of the text.
    ''' </summary>
    Private Function GetTextSize(ByVal P_Size As String) As Integer
        If txtLandScape.TextBox1.Text = "N" Then
            ' Counts fall as the size grows. For example, size 10 gives 97 here but 128 in the
            ' other branch.
            Select Case P_Size
                Case 7
                    Return 136
                Case 8
                    Return 120
                Case 9
                    Return 111
                Case 10
                    Return 97
                Case 11
                    Return 86
                Case 12
                    Return 82
                Case 13
                    Return 77
                Case 14
                    Return 67
                Case 15
                    Return 64
                Case 16
                    Return 62
                Case 17
                    Return 55
                Case 18
                    Return 53
                Case 19
                    Return 51
                Case 20
                    Return 49
                Case 21
                    Return 47
                Case 22
                    Return 44
                Case 23
                    Return 42
                Case 24
                    Return 41
                ' Size 25 returns 0 explicitly. Any size outside 7 to 25 falls past End Select, so
                ' the function also returns the Integer default of 0.
                Case 25
                    Return 0
            End Select
        Else
            Select Case P_Size
                Case 7
                    Return 182
                Case 8
                    Return 158
                Case 9
                    Return 144
                Case 10
                    Return 128
                Case 11
                    Return 112
                Case 12
                    Return 106
                Case 13
                    Return 101
                Case 14
                    Return 88
                Case 15
                    Return 85
                Case 16
                    Return 82
                Case 17
                    Return 72
                Case 18
                    Return 70
                Case 19
                    Return 67
                Case 20
                    Return 63
                Case 21
                    Return 61
                Case 22
                    Return 58
                Case 23
                    Return 55
                Case 24
                    Return 53
                Case 25
                    Return 0
            End Select
        End If

    End Function


    ''' <summary>
    ''' Callers must check the outputs after the call: for a width above 158 no branch matches, and
    ''' all three ByRef arguments keep whatever values the caller passed in.
    ''' </summary>
    Private Sub GetTextFontSize(ByVal P_TextWidth As Integer, ByRef P_FontString As String, ByRef P_SpaceInItem As Integer, ByRef W_FontSize As Integer)
        If txtLandScape.TextBox1.Text = "N" Then
            ' Thresholds are tested from smallest to largest, so the first one that fits wins. For
            ' example, width 90 skips 80, matches 96, and yields Tahoma 10 with 6 units to spare.
            If P_TextWidth <= 80 Then
                P_FontString = "{FONT_ON,Tahoma,12}"
                P_SpaceInItem = 80 - P_TextWidth
                W_FontSize = 12
            ElseIf P_TextWidth <= 96 Then
                P_FontString = "{FONT_ON,Tahoma,10}"
                P_SpaceInItem = 96 - P_TextWidth
                W_FontSize = 10
            ElseIf P_TextWidth <= 136 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 136 - P_TextWidth
                W_FontSize = 7
            ElseIf P_TextWidth <= 158 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 158 - P_TextWidth
                W_FontSize = 7
            End If
        Else
            ' This branch uses the same thresholds but larger sizes. For example, width 90 gives
            ' Tahoma 13 with the same 6 units spare.
            If P_TextWidth <= 80 Then
                P_FontString = "{FONT_ON,Tahoma,16}"
                P_SpaceInItem = 80 - P_TextWidth
                W_FontSize = 16
            ElseIf P_TextWidth <= 96 Then
                P_FontString = "{FONT_ON,Tahoma,13}"
                P_SpaceInItem = 96 - P_TextWidth
                W_FontSize = 13
            ElseIf P_TextWidth <= 136 Then
                P_FontString = "{FONT_ON,Tahoma,9}"
                P_SpaceInItem = 136 - P_TextWidth
                W_FontSize = 9
            ElseIf P_TextWidth <= 158 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 158 - P_TextWidth
                W_FontSize = 7
            End If
        End If

    End Sub
End Class
