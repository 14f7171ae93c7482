' Lets the user build section templates by splicing brace-delimited tokens such as
' {TEXT,XXXXX,20,L} into the text box that belongs to the open tab of TabControl1. There is one
' box each for header, sub header, item details, sub total, bill sundries, grand total, carry
' over, brought down and footer. PrintStyles receives a chosen keyword, gives it default
' arguments, finds the target box from the selected tab's caption, inserts the token at the caret
' and moves the caret past it; the GRID_COLOR, barcode and QR keywords take the same path through
' SetListFieldValue. In both, the caret index is read before Text is replaced, and focus is
' restored before the caret is set. COLOR_ON alone first runs ColorDialog1 and passes its result
' through txtColor, and ListPrintStyle is hidden at the end of PrintStyles whatever branch ran.
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a keyword picked by the user into a brace token and types it into the section box of
    ''' whichever tab is open. Keywords with settings get default arguments (TEXT gets XXXXX,20,L,
    ''' the line keywords get 0,50, and so on), any keyword not listed is wrapped as {KEYWORD}, and
    ''' an empty keyword only returns focus to the box. Every insert keeps the text on both sides of
    ''' the caret and leaves the caret just past the new token, so repeated picks follow one another
    ''' in order.
    ''' </summary>
    Private Sub PrintStyles(ByVal SelectedFeild As String)
        ' iPosition holds the caret index read before the box changes, and X the index just past
        ' the inserted token; both are zero-based character offsets. In the branches that call
        ' SetListFieldValue, iPosition is passed by reference and X is not used.
        Dim iPosition, X As Integer
        ' TEXT is checked first; its token {TEXT,XXXXX,20,L} is 17 characters, the keyword's 4
        ' plus 13 for the braces and the fixed argument text.
        If SelectedFeild = "TEXT" Then
            ' The target box is chosen by comparing the selected tab's caption with fixed strings,
            ' so renaming a tab in the designer stops inserts on it without any error. The same
            ' nine captions are repeated in every branch below and in SetListFieldValue, and all
            ' copies have to change together. If no caption matches, nothing is inserted, but
            ' ListPrintStyle is still hidden at the end.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' The caret is copied first because reassigning Text on the next line replaces the
                ' contents and sends the caret back to the start; without this copy the caret
                ' position set further down would be counted from zero instead of from where the
                ' user was.
                iPosition = Me.txtHeaderSetting.SelectionStart
                ' SelectionStart always lies between 0 and the text length, so Insert cannot go
                ' out of range, including on an empty box where it is 0. Selected text is not
                ' replaced: with "abc" and "b" selected, the token goes in before "b" and "b"
                ' stays.
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                ' Focus goes back to the box before the caret is placed, since the pick came from
                ' elsewhere on the form and the box may no longer hold focus; the caret set below
                ' is then the one the user sees.
                Me.txtHeaderSetting.Focus()
                ' X is the insert point plus the token's length. With the caret at 5 in the header
                ' box, {TEXT,XXXXX,20,L} is 17 characters, so X = 22, the index right after the
                ' closing brace. The token text is written out twice, once in the insert and once
                ' here; if only one copy is changed, the caret lands inside the token or beyond
                ' it.
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                ' Putting the caret after the token means a second pick goes in after this one
                ' instead of in front of it.
                Me.txtHeaderSetting.SelectionStart = X
                ' A length of 0 leaves a bare caret rather than a highlighted range, so the next
                ' keystroke types after the token instead of overwriting anything.
                Me.txtHeaderSetting.SelectionLength = 0
                ' Scrolls a multi-line box so the caret after the new token is in view, which
                ' matters when the insert is far down a long template.
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header is the only caption of the nine without a key suffix; the comparison
                ' is exact, so it has to be written exactly as shown. Each tab branch from here on
                ' repeats the same seven steps on its own box.
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                ' The insert reads txtSubTotal.SelectionStart again rather than using iPosition;
                ' both are equal because nothing touches the box between the two reads.
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Tabs are not checked in key order here (F7 comes before F6). Because every
                ' caption is distinct and at most one can match, the order of these checks has no
                ' effect on the result.
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Carry Over (F10) is checked before Bill Sundries (F8); as with the other tabs,
                ' the check order makes no difference.
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "HORIZ_LINE_PART" Or SelectedFeild = "VERTICAL_LINE_PART" Then
            ' Both line keywords share one template, {KEYWORD,0,50}. The Or on the branch test
            ' evaluates both comparisons, which is harmless because neither has side effects.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtHeaderSetting.Focus()
                ' {HORIZ_LINE_PART,0,50} is 22 characters and {VERTICAL_LINE_PART,0,50} is 25, so
                ' from caret 10 X becomes 32 or 35. The keyword's own length accounts for the
                ' difference, since the same variable feeds both the insert and the length.
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                ' The token and the steps are the same in all nine tabs; only the box differs. A
                ' change to this token's default arguments has to be made nine times in this
                ' branch, in both the Insert and the Len expression.
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",0,50}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,50}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "" Then
            ' An empty keyword inserts nothing: each tab branch only gives focus back to its box,
            ' with the caret where it was. In Visual Basic a Nothing string compares equal to "",
            ' so a Nothing keyword also lands here rather than in the final catch-all branch,
            ' which would otherwise insert {}.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Focus()
                ' Reading SelectionStart and writing it back after Focus keeps the caret where the
                ' user left it. Text is not touched in this branch, so no length is added.
                Me.txtHeaderSetting.SelectionStart = iPosition
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Focus()
                Me.txtSubHeader.SelectionStart = iPosition
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Focus()
                Me.txtSubTotal.SelectionStart = iPosition
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Focus()
                Me.txtItemDetails.SelectionStart = iPosition
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Focus()
                Me.txtGrandTotal.SelectionStart = iPosition
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Focus()
                Me.txtCarryOver.SelectionStart = iPosition
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Focus()
                Me.txtBillSundry.SelectionStart = iPosition
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Focus()
                Me.txtBroughtDown.SelectionStart = iPosition
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Focus()
                Me.txtFooterSetting.SelectionStart = iPosition
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "WATERMARK" Then
            ' The watermark token repeats the keyword as its first argument, giving
            ' {WATERMARK,WATERMARK,100,45}, 28 characters long.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtHeaderSetting.Focus()
                ' From caret 0 in an empty header box, X = 0 + 28 = 28, which is the end of the
                ' box's text.
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "IMAGE" Then
            ' {IMAGE,PATH,0,0} carries the literal word PATH and two zeros. Nothing in this branch
            ' checks a file or opens a picker, so the text stays exactly as inserted until edited
            ' in the box.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtHeaderSetting.Focus()
                ' The token is 16 characters, so a caret at 3 gives X = 19.
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",PATH,0,0}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "FONT_ON" Then
            ' The default font name Courier New contains a space, so in {FONT_ON,Courier New,10}
            ' only the commas separate the parts. The token's 24 characters include that space.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtHeaderSetting.Focus()
                ' A caret at 12 gives X = 12 + 24 = 36.
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",Courier New,10}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "FONT_SIZE_ON" Then
            ' {FONT_SIZE_ON,10} carries one argument. SET_ROW_HEIGHT further down uses the same
            ' ,10} ending with a different keyword.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtHeaderSetting.Focus()
                ' The token is 17 characters, so a caret at 40 gives X = 57.
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "BLANK_SPACE" Then
            ' {BLANK_SPACE,20} has a single argument, 20; the token is 16 characters long.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtHeaderSetting.Focus()
                ' A caret at 100 gives X = 116.
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",20}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",20}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "ITEM_IMAGE" Then
            ' {ITEM_IMAGE,0,0} has two zero arguments and no PATH part, unlike the IMAGE token.
            ' Both tokens are 16 characters long.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtHeaderSetting.Focus()
                ' A caret at 7 gives X = 23.
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",0,0}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",0,0}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "COLOR_ON" Then
            ' Unlike every other keyword, COLOR_ON asks for a value first. The color dialog runs,
            ' and when it is not cancelled the lblColor swatch and txtColor are updated. When it
            ' is cancelled, the token is still inserted below, built from whatever txtColor
            ' already holds.
            If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                lblColor.BackColor = ColorDialog1.Color
                ' R, G and B are bytes written in decimal and joined with commas, so a pick of red
                ' 255, green 165, blue 0 becomes 255,165,0. The token below reads this text back,
                ' so txtColor is the only link between the dialog and the inserted token.
                txtColor.Text = ColorDialog1.Color.R & "," & ColorDialog1.Color.G & "," & ColorDialog1.Color.B
            End If
            ' The token's length here depends on txtColor rather than being fixed as in the other
            ' branches. For example, {COLOR_ON,255,165,0} is 20 characters, while {COLOR_ON,0,0,0}
            ' is 16.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtHeaderSetting.Focus()
                ' With the caret at 4 and txtColor 255,165,0, X = 4 + 20 = 24. Len reads txtColor
                ' again, and because txtColor does not change between the two reads, the caret
                ' lands exactly after the brace.
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        ElseIf SelectedFeild = "GRID_COLOR" Then
            ' GRID_COLOR and the keywords up to SET_ROW_HEIGHT go through SetListFieldValue, which
            ' does the same tab lookup and insert in one place. GRID_COLOR gets the fixed RGB text
            ' 220,230,223 and opens no dialog, unlike COLOR_ON. iPosition is passed by reference
            ' and comes back as the insert point; the value passed in is not read.
            SetListFieldValue(iPosition, "{GRID_COLOR,220,230,223}")
        ElseIf SelectedFeild = "COMPOSITE_BARCODE_QR" Then
            ' The bracketed words are inserted as literal text. Nothing here substitutes values,
            ' so the token stays as written until it is edited in the box.
            SetListFieldValue(iPosition, "{COMPOSITE_BARCODE_QR,(CompositeBarcodeStructureName),(Height),(Width)}")

        ElseIf SelectedFeild = "COMPOSITE_BARCODE_PDF" Then
            ' The same layout as the QR composite token, differing only in the keyword: a name
            ' part followed by height and width parts, all in brackets.
            SetListFieldValue(iPosition, "{COMPOSITE_BARCODE_PDF,(CompositeBarcodeStructureName),(Height),(Width)}")

        ElseIf SelectedFeild = "EINVOICE_QR" Then
            ' Five comma-separated parts: the keyword, then bracketed height and width, then two
            ' bracketed position parts, left before top.
            SetListFieldValue(iPosition, "{EINVOICE_QR,(Height),(Width),(LeftPosition),(TopPosition)}")

        ElseIf SelectedFeild = "PRINT_QR_CODE" Then
            ' The trailing 1,1 are literal numbers, while the first argument is a bracketed
            ' placeholder. The whole string is 33 characters, so the caret ends 33 past where it
            ' was.
            SetListFieldValue(iPosition, "{PRINT_QR_CODE,(QrInputData),1,1}")

        ElseIf SelectedFeild = "PRINT_QR_CODE_FIELD_DATA" Then

            ' Differs from PRINT_QR_CODE only in the keyword and in naming a field, (FIELD_NAME),
            ' as the first argument; the trailing 1,1 are the same.
            SetListFieldValue(iPosition, "{PRINT_QR_CODE_FIELD_DATA,(FIELD_NAME),1,1}")

        ElseIf SelectedFeild = "SET_ROW_HEIGHT" Then
            ' {SET_ROW_HEIGHT,10} is 19 characters, so from caret 2, X = 21. This keyword sits
            ' after the SetListFieldValue group but still uses the long per-tab form, with its
            ' token text written twice in each tab.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtHeaderSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & ",10}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        Else
            ' Any keyword not matched above is wrapped as {KEYWORD} with no arguments, so its
            ' length is the keyword length plus 2. A keyword of 8 letters at caret 0 leaves X at
            ' 10. Under the default Option Compare Binary, the earlier tests are case-sensitive,
            ' so text in lower case misses the TEXT branch and lands here as {text}.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                iPosition = Me.txtHeaderSetting.SelectionStart
                Me.txtHeaderSetting.Text = Me.txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtHeaderSetting.Focus()
                ' Here the length comes from the keyword itself, so a long keyword moves the caret
                ' further. A keyword of 20 letters at caret 5 gives X = 27.
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtHeaderSetting.SelectionStart = X
                Me.txtHeaderSetting.SelectionLength = 0
                Me.txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                iPosition = Me.txtSubHeader.SelectionStart
                Me.txtSubHeader.Text = Me.txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtSubHeader.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtSubHeader.SelectionStart = X
                Me.txtSubHeader.SelectionLength = 0
                Me.txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                iPosition = Me.txtSubTotal.SelectionStart
                Me.txtSubTotal.Text = Me.txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtSubTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtSubTotal.SelectionStart = X
                Me.txtSubTotal.SelectionLength = 0
                Me.txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                iPosition = Me.txtItemDetails.SelectionStart
                Me.txtItemDetails.Text = Me.txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtItemDetails.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtItemDetails.SelectionStart = X
                Me.txtItemDetails.SelectionLength = 0
                Me.txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                iPosition = Me.txtGrandTotal.SelectionStart
                Me.txtGrandTotal.Text = Me.txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtGrandTotal.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtGrandTotal.SelectionStart = X
                Me.txtGrandTotal.SelectionLength = 0
                Me.txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                iPosition = Me.txtCarryOver.SelectionStart
                Me.txtCarryOver.Text = Me.txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtCarryOver.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtCarryOver.SelectionStart = X
                Me.txtCarryOver.SelectionLength = 0
                Me.txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                iPosition = Me.txtBillSundry.SelectionStart
                Me.txtBillSundry.Text = Me.txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtBillSundry.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtBillSundry.SelectionStart = X
                Me.txtBillSundry.SelectionLength = 0
                Me.txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                iPosition = Me.txtBroughtDown.SelectionStart
                Me.txtBroughtDown.Text = Me.txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtBroughtDown.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtBroughtDown.SelectionStart = X
                Me.txtBroughtDown.SelectionLength = 0
                Me.txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                iPosition = Me.txtFooterSetting.SelectionStart
                Me.txtFooterSetting.Text = Me.txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & "}")
                Me.txtFooterSetting.Focus()
                X = iPosition + Len("{" & SelectedFeild & "}")
                Me.txtFooterSetting.SelectionStart = X
                Me.txtFooterSetting.SelectionLength = 0
                Me.txtFooterSetting.ScrollToCaret()
            End If
        End If
        ' Runs after every branch, including when no tab caption matched or the color dialog was
        ' cancelled, so ListPrintStyle is hidden on every call.
        ListPrintStyle.Visible = False
    End Sub


    ' Inserts Token at the caret of the open tab's section box (as PrintStyles does for each tab)
    ' and leaves the caret after it; iPosition is where it went in.
    Private Sub SetListFieldValue(ByRef iPosition As Integer, ByVal Token As String)
        ' Declared as TextBoxBase so one variable can hold any of the nine section boxes; each
        ' control assigned below has to derive from it for this to compile. It starts as Nothing
        ' so that an unmatched caption can be detected.
        Dim Box As TextBoxBase = Nothing
        ' The same nine captions as in PrintStyles, matched exactly. A caption added or renamed
        ' there has to be added or renamed here as well, or keywords routed through this method
        ' stop inserting on that tab.
        Select Case TabControl1.SelectedTab.Text
            Case "Header-F5" : Box = txtHeaderSetting
            Case "Sub Header" : Box = txtSubHeader
            Case "Sub Total-F7" : Box = txtSubTotal
            Case "Item Details-F6" : Box = txtItemDetails
            Case "Grand Total-F9" : Box = txtGrandTotal
            Case "Total Carry Over-F10" : Box = txtCarryOver
            Case "Bill Sundries-F8" : Box = txtBillSundry
            Case "Total Brought Down-F11" : Box = txtBroughtDown
            Case "Footer-F12" : Box = txtFooterSetting
        End Select
        ' No matching tab means no box: the method returns with the text untouched and the
        ' caller's iPosition left as it was.
        If Box Is Nothing Then Exit Sub
        ' Read before Text is reassigned on the next line, which resets the caret. Because
        ' iPosition is ByRef, this is also the value the caller receives back.
        iPosition = Box.SelectionStart
        ' Any selected text is kept, with the token going in front of it. Inserting the
        ' 24-character {GRID_COLOR,220,230,223} into "AB" with the caret at 1 gives
        ' "A{GRID_COLOR,220,230,223}B".
        Box.Text = Box.Text.Insert(iPosition, Token)
        ' Focus returns to the box so that the caret placed next is the one shown.
        Box.Focus()
        ' The caret moves to the index just after the token. In the example above, 1 + 24 = 25,
        ' which is the position of "B".
        Box.SelectionStart = iPosition + Len(Token)
        ' A length of zero clears any earlier selection, so the next keystroke types after the
        ' token rather than replacing text.
        Box.SelectionLength = 0
        ' Brings the caret into view when the insert point lies below the visible part of a long
        ' multi-line template.
        Box.ScrollToCaret()
    End Sub
End Class
