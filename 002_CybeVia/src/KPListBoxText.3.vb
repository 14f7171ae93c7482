' Pairs a text box with a list LBI of entries and a detail panel LBA, and passes the box's typing,
' changes and validation on to the host as events. Typing moves LBI to the first entry that starts
' with the typed prefix, and Enter copies the highlighted entry into the box. When the list opens,
' SetListWidths sizes LBI from configured field widths. If bottom detail is enabled for the load
' type, lblWidth then sizes LBA's label from the configured bottom-list layout and FillMasterInfo
' fills it. The layout is lines of {…} specs, and CallConfigSetting turns each spec into padded
' text, either a literal TEXT spec or the result of a PrintFuntions method named in the spec,
' called with the selected entry's code. Enter and leaving the box hide both LBI and LBA, so the
' panel is sized and filled again on the next opening.
Imports GALRAZO.PrintFuntions

Partial Public Class KPListBoxText
    Inherits System.Windows.Forms.UserControl

    ' Declare event.

    Private Sub lblWidth()

        Dim TT1 As String
        ' Exit when the panel is already showing, so its width and text are worked out only once
        ' per showing; this sub is the only caller of FillMasterInfo, which fills the text.
        If LBA.Visible = True Then Exit Sub
        Dim TT As Integer = 0
        Dim TT3 As Integer = 0
        If Me.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase Then
            TT1 = GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccBottomList
        ElseIf Me.ListLoadType = CybeVia.ListLoadType.Item Then
            TT1 = GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmBottomList
        End If

        ' Each config line holds specs that open with "{", and the piece before the first "{" is
        ' skipped. Eleven commas are appended to each spec so that indexing past its written
        ' fields yields empty strings and never goes out of range.
        Dim TT33() As String = Nothing
        TT33 = Split(TT1, vbCrLf)
        Dim TT4 As String()
        Dim T2 As Integer
        For T2 = 0 To UBound(TT33)
            TT = 0

            TT4 = Split(TT33(T2), "{")

            Dim T4 As Integer
            For T4 = 1 To UBound(TT4)
                Dim TT5 As String() = Nothing
                TT5 = Split(Replace(Trim(TT4(T4)), "}", "") & ",,,,,,,,,,,", ",")
                ' A TEXT spec keeps its width in field 2 and any other spec keeps it in field 1.
                ' For "{TEXT,Name,10,L}{X,20,R}" the line is 30 characters wide.
                If TT5(0) = "TEXT" Then
                    TT = TT + Val(TT5(2))
                Else
                    TT = TT + Val(TT5(1))
                End If

            Next
            ' TT3 ends as the widest line's character count.
            If TT > TT3 Then TT3 = TT
        Next
        ' Gives 10 pixels per character, so a widest line of 30 makes the label 300 wide.
        LBA.lblMasterInfo.Width = 10 * TT3 + 0

        ' The panel is never narrower than the list above it.
        If LBI.Width > LBA.lblMasterInfo.Width Then LBA.lblMasterInfo.Width = LBI.Width
        FillMasterInfo()
        LBA.Visible = True
    End Sub
    Private Sub SetListWidths()
        Dim TT As Integer
        If GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableBottomDetail = True And Me.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase Then
            lblWidth()

        End If

        If GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableBottomDetail = True And Me.ListLoadType = CybeVia.ListLoadType.Item Then

            lblWidth()
        End If

        ' The list width is 8.2 × (50 + the first N configured field widths). Any N other than 1,
        ' 2 or 3 adds nothing, giving 410. For N = 2 with widths 10 and 15, 8.2 × 75 = 615.
        If GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableAdditionField = True And Me.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase Then
            TT = 50
            If GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 1 Then TT = TT + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width
            If GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 2 Then TT = TT + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2Width
            If GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 3 Then TT = TT + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2Width + GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3Width
            LBI.Width = 8.2 * TT
        ElseIf GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField = True And Me.ListLoadType = CybeVia.ListLoadType.Item Then
            TT = 50
            If GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 1 Then TT = TT + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width
            If GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 2 Then TT = TT + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width
            If GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 3 Then TT = TT + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width + GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3Width
            LBI.Width = 8.2 * TT
        Else
            LBI.Width = Me.Width

        End If
    End Sub
    ''' <summary>
    ''' Builds the label line by line in the same order lblWidth measured it, adding vbCrLf after
    ''' each config line so label lines match config lines.
    ''' </summary>
    Private Sub FillMasterInfo()
        LBA.lblMasterInfo.Text = ""
        Dim TT As String
        If Me.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase Then
            TT = GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccBottomList
        ElseIf Me.ListLoadType = CybeVia.ListLoadType.Item Then
            TT = GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmBottomList
        End If
        Dim TT33() As String = Nothing
        TT33 = Split(TT, vbCrLf)
        Dim TT4 As String()
        Dim T2 As Integer
        For T2 = 0 To UBound(TT33)
            TT4 = Split(TT33(T2), "{")
            Dim T4 As Integer
            For T4 = 1 To UBound(TT4)
                Dim TT5 As String() = Nothing
                TT5 = Split(Replace(Trim(TT4(T4)), "}", "") & ",,,,,,,,,,,", ",")
                ' The "{" lost in the split is put back, and CallConfigSetting strips braces again
                ' anyway.
                CallConfigSetting("{" & Trim(TT4(T4)))
            Next
            LBA.lblMasterInfo.Text = LBA.lblMasterInfo.Text & vbCrLf
        Next
    End Sub
    Private Sub KPListBoxText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.TextBox1.ForeColor = Color.Black
        Me.TextBox1.BackColor = Color.White

    End Sub
    ''' <summary>
    ''' The first size is kept only while both stored values are still zero, so later resizes never
    ''' overwrite it.
    ''' </summary>
    Private Sub KPListBoxText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If meHeight = 0 And meWidth = 0 Then
            meHeight = Me.Height
            meWidth = Me.Width
        End If
        TextBox1.Width = Me.Width
    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        RaiseEvent Text_Change(sender, e)
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' The event is raised before the lock check, so the host still sees keys that a locked box
        ' refuses.
        RaiseEvent Text_KeyPress(sender, e)
        If TextListLocked = TextListLocked.LockTrue Then e.Handled = True : Exit Sub
        If e.KeyChar = ChrW(13) Then
            ' Enter takes the highlighted list entry, closes the list and validates the box.
            e.Handled = True
            ' With the list hidden or nothing highlighted, the typed text stays as it is.
            If LBI.Visible = True And LBI.ListBox1.SelectedIndex >= 0 Then TextBox1.Text = LBI.ListBox1.Text
            LBI.Visible = False : LBA.Visible = False
            ValidTextbox = True
            RaiseEvent Text_Validate(sender, e)
            ' StopValidListAfterEnter works once: when set, this Enter does not move to the next
            ' control and the flag is cleared.
            If StopValidListAfterEnter Then StopValidListAfterEnter = False Else SendKeys.Send("{TAB}")
        ElseIf Not Char.IsControl(e.KeyChar) Or e.KeyChar = ChrW(8) Then
            ' Typing moves the list to the first entry starting with the text typed so far. Save in a
            ' search key (free text), typing opens the list and a key that no entry follows is
            ' refused, so Enter takes an entry and the box keeps no fragment (as KPListBox); a space passes,
            ' as the forms seed a box with the key typed and send a space and a backspace to open its list,
            ' and a backspace moves the list to the first entry starting with the text it leaves.
            Dim PickOnly As Boolean = myListLoadType <> ListLoadType.AccountSearchKey And myListLoadType <> ListLoadType.ContactSearchKey
            Dim I As Integer = -1
            If e.KeyChar <> ChrW(8) Then
                ' Only the text before the caret counts. With "AB" and the caret at 2, typing "C"
                ' searches for "ABC". ListBox.FindString matches prefixes without regard to case.
                I = LBI.ListBox1.FindString(Mid(TextBox1.Text, 1, TextBox1.SelectionStart) & e.KeyChar)
                ' The key is refused only in pick-only mode, with a non-empty list, for a
                ' character other than a space.
                If I >= 0 Then LBI.ListBox1.SelectedIndex = I Else e.Handled = PickOnly And LBI.ListBox1.Items.Count > 0 And e.KeyChar <> " "c
            End If
            ' In the search-key modes the list opens only when an entry matches. It is made
            ' visible before sizing, so lblWidth can still find LBA hidden.
            If (PickOnly Or I >= 0) And Not LBI.Visible Then LBI.Visible = True : SetListWidths()
            ' Searches for the text the backspace will leave: "ABC" with the caret at 3 searches
            ' for "AB". A backspace at the start changes nothing.
            If e.KeyChar = ChrW(8) And TextBox1.SelectionStart > 0 Then I = LBI.ListBox1.FindString(Mid(TextBox1.Text, 1, TextBox1.SelectionStart - 1)) : If I >= 0 Then LBI.ListBox1.SelectedIndex = I
        End If
    End Sub
    ' As KPTextBox: an Alt+letter is the form's command (Mono sends it on as WM_SYSCHAR), never an entry typed.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' Returning True marks the message as handled, so the text box never receives it.
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        LBI.Visible = False : LBA.Visible = False
        ' Leaving without Enter still lets the host check what was typed.
        If Not ValidTextbox Then RaiseEvent TextLostFocus_Validate(sender, e)
    End Sub
    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDown
        ' A click whose button came up while the focus handlers pumped messages keeps no mouse
        ' capture (as on Windows); Mono would hand the next click to this box.
        If Control.MouseButtons = MouseButtons.None Then TextBox1.Capture = False
        ' The click that gave the focus placed the caret: the box is typed over, as one reached by Enter. A button already
        ' up came up while the box left ran DoEvents (Bill By Bill's Leave), before GotFocus could see the click.
        If ClickFocus Or Control.MouseButtons = MouseButtons.None Then ClickFocus = False : TextBox1.SelectAll()
    End Sub
    ''' <summary>
    ''' Spec fields after the braces are stripped: for TEXT, field 1 is the text, field 2 the width
    ''' and field 3 L or R. For a method spec, field 0 is the PrintFuntions method name, field 1 the
    ''' width and field 2 L or R, and fields 3, 5 and 8 choose the arguments.
    ''' </summary>
    Private Function CallConfigSetting(ByVal P_String As String)
        Dim PrintF As New GALRAZO.PrintFuntions()
        P_String = Replace(P_String, "{", "")
        P_String = Replace(P_String, "}", "")
        Dim TT5 As String() = Split(P_String & ",,,,,,,,,,,", ",")
        Dim Details As String = TT5(0)
        Dim TextDetails As String
        Dim ii As Integer
        Dim ItmAccCode As Long
        ' The code is looked up from the first 50 characters of the highlighted entry, and stays 0
        ' when nothing is selected.
        If LBI.ListBox1.Text <> "" Then
            If Me.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase Then
                ItmAccCode = C_MS.MasterName2Code(Mid(LBI.ListBox1.Text, 1, 50), 2, 0)
            ElseIf Me.ListLoadType = CybeVia.ListLoadType.Item Then
                ItmAccCode = C_MS.MasterName2Code(Mid(LBI.ListBox1.Text, 1, 50), 6, 0)
            End If
        End If

        If TT5(0) = "TEXT" Then
            ' A fourth field that is not an alignment means the literal text held commas.
            ' "TEXT,Net, Qty,12,R" is rejoined to text "Net, Qty", width 12 and alignment R, taken
            ' from the last non-empty field backwards.
            If UCase(TT5(3)) <> "L" And UCase(TT5(3)) <> "C" And UCase(TT5(3)) <> "R" Then
                Dim T3 As Integer
                ii = UBound(TT5)
                For ii = ii To 0 Step -1
                    If Len(TT5(ii)) > 0 Then Exit For
                Next
                For T3 = 1 To ii - 2
                    TextDetails = TextDetails & TT5(T3) & ","
                Next
                TextDetails = Microsoft.VisualBasic.Left(TextDetails, Len(TextDetails) - 1)
                TT5(1) = TextDetails
                TT5(2) = TT5(ii - 1)
                TT5(3) = TT5(ii)
            End If
            ' R right-aligns with PadLeft and L left-aligns with PadRight, and any other value
            ' adds nothing to the label.
            If TT5(3) = "R" Then
                LBA.lblMasterInfo.Text = LBA.lblMasterInfo.Text & TT5(1).ToString.PadLeft(Val(TT5(2)))
            ElseIf TT5(3) = "L" Then
                LBA.lblMasterInfo.Text = LBA.lblMasterInfo.Text & TT5(1).ToString.PadRight(Val(TT5(2)))
            End If
        Else
            ' Method specs give no output while no entry is highlighted.
            If LBI.ListBox1.Text <> "" Then


                ' Field 8 > 0 calls the method with the code, PRINT_TMPSRNO and that number. Field
                ' 5 > 0, or a non-zero field 3, calls it with the code and PRINT_TMPSRNO.
                ' Otherwise it gets the code alone. CallByName resolves the name at run time, so a
                ' misspelt name fails only here.
                If Val(TT5(8)) > 0 Then
                    Details = CallByName(PrintF, Details, CallType.Method, ItmAccCode, PRINT_TMPSRNO, Val(TT5(8)))


                ElseIf Val(TT5(5)) > 0 Then
                    Details = CallByName(PrintF, Details, CallType.Method, ItmAccCode, PRINT_TMPSRNO)

                ElseIf Val(TT5(3)) = 0 Then
                    Details = CallByName(PrintF, Details, CallType.Method, ItmAccCode)

                Else
                    Details = CallByName(PrintF, Details, CallType.Method, ItmAccCode, PRINT_TMPSRNO)


                End If
                ' Here the width and alignment sit one field earlier than in a TEXT spec.
                If TT5(2) = "R" Then
                    LBA.lblMasterInfo.Text = LBA.lblMasterInfo.Text & Details.PadLeft(Val(TT5(1)))
                ElseIf TT5(2) = "L" Then
                    LBA.lblMasterInfo.Text = LBA.lblMasterInfo.Text & Details.PadRight(Val(TT5(1)))
                End If
            End If
        End If
    End Function

    Private Sub TextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Validated

    End Sub

    Private Sub KPListBoxText_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Validated

    End Sub

    Private Sub KPListBoxText_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

    End Sub

    Public Delegate Sub TextLostFocus_ValidateEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub Text_BottomInfoEventHandler()
    Public Delegate Sub Text_ChangeEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub Text_GotFocusEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub Text_KeyDownEventHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub Text_KeyPressEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub Text_ValidateEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

End Class
