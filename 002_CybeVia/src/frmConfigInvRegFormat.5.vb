' Builds print-layout templates by inserting brace-delimited tags into nine textboxes, one for
' each tab of TabControl1, at the current caret position. PrintStyles receives a tag name and
' picks a snippet pattern for it. Known names get preset comma-separated arguments, COLOR_ON gets
' values from ColorDialog1, and any other name gets bare braces. The snippet goes into the textbox
' that belongs to the selected tab, then focus returns there with the caret just past the new
' text. The tab is found by its caption text, so captions and textboxes are coupled by string.
' Every call ends by hiding ListPrintStyle; the COLOR_ON path also writes txtColor and lblColor,
' which later calls read back.
Partial Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatch is a chain of ElseIf tests on SelectedFeild, checked top to bottom, with a final
    ''' Else for names not listed. A new tag that needs preset arguments must get its own ElseIf
    ''' above that Else, or it falls through and is written as "{NAME}". In Visual Basic, Nothing
    ''' compares equal to "" with =, so a Nothing argument takes the empty-name branch and inserts
    ''' nothing. Inside every branch the same nine caption tests select the target textbox, and a
    ''' caption that matches none of them leaves all boxes unchanged.
    ''' </summary>
    Private Sub PrintStyles(ByVal SelectedFeild As String)
        ' Caret position saved before the textbox's Text is replaced, then advanced by the snippet
        ' length and written back as the new caret position.
        Dim i As Integer
        ' TEXT snippet: the name plus three preset fields and a trailing L, for the user to edit
        ' in place. "{TEXT,XXXXX,20,L}" is 17 characters long, so a caret at 5 moves to 22.
        If SelectedFeild = "TEXT" Then
            ' Exact caption comparison: if a tab's caption is renamed in the designer, this test
            ' and its eleven twins in the other branches stop matching, and insertion for that tab
            ' silently does nothing.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' Read before the Text assignment on the next line, because assigning Text moves
                ' the caret back to position 0. Without this saved copy the caret could not be
                ' restored.
                i = txtHeaderSetting.SelectionStart
                ' String.Insert places the snippet at SelectionStart and ignores SelectionLength,
                ' so highlighted text is kept and pushed right rather than replaced.
                ' SelectionStart is read here, before Text changes, so it still equals i. Valid
                ' positions run from 0 to the text length; with "ab" and the caret at 2 the result
                ' is "ab{TEXT,XXXXX,20,L}".
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                ' Focus is given back to the editor, since clicking the list that calls this
                ' method may have taken it away, and the caret set below is then shown in this
                ' box.
                txtHeaderSetting.Focus()
                ' The length must be computed from exactly the same literal that was inserted; if
                ' the Insert text is edited but this one is not, the caret lands inside or beyond
                ' the tag. Example: i = 5 gives 5 + 17 = 22.
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                ' The caret goes directly after the closing brace, so a second insertion follows
                ' the first instead of landing in front of it.
                txtHeaderSetting.SelectionStart = i
                ' Zero length removes any highlight that assigning Text or Focus may have left, so
                ' the next keystroke types at the caret instead of overwriting a range.
                txtHeaderSetting.SelectionLength = 0
                ' Brings the caret into view when the inserted tag sits below the visible rows of
                ' a long template.
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' This caption has no key suffix, unlike the other eight, so the comparison string
                ' must stay "Sub Header" exactly.
                i = txtSubHeader.SelectionStart
                ' Same insertion as the header case, written into txtSubHeader; an empty box
                ' becomes just the 17-character TEXT tag.
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtSubHeader.Focus()
                ' With an empty box, i goes from 0 to 17, which equals the new text length, so the
                ' caret sits at the end.
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 maps to txtSubTotal. The box is chosen only by the caption, not by
                ' which box last had focus.
                i = txtSubTotal.SelectionStart
                ' If the caret is in the middle of "abcd" at 2, the text becomes
                ' "ab{TEXT,XXXXX,20,L}cd".
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtSubTotal.Focus()
                ' For that "abcd" example, i becomes 2 + 17 = 19, which is just before "cd".
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 maps to txtItemDetails.
                i = txtItemDetails.SelectionStart
                ' The snippet is the same for every tab; only the receiving textbox differs.
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 maps to txtGrandTotal. Its caret is read, the box is rewritten,
                ' and the caret is moved 17 positions past the old one.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 maps to txtCarryOver.
                i = txtCarryOver.SelectionStart
                ' For text of 40 characters with the caret at the end (40), the tag is appended
                ' and the text grows to 57 characters.
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtCarryOver.Focus()
                ' 40 + 17 = 57, the new end of the text.
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 maps to txtBillSundry, using the same save, insert, focus and
                ' place steps.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 maps to txtBroughtDown.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 maps to txtFooterSetting, the last of the nine captions tested;
                ' anything else falls through to End If with no change.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",XXXXX,20,L}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",XXXXX,20,L}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                ' After this block, control leaves the outer If and reaches the ListPrintStyle
                ' hide at the end of the method.
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "HORIZ_LINE_PART" Or SelectedFeild = "VERTICAL_LINE_PART" Then
            ' The two line tags share one template, "{NAME,0,50}", so they share one branch. Their
            ' lengths differ: "{HORIZ_LINE_PART,0,50}" is 22 characters and
            ' "{VERTICAL_LINE_PART,0,50}" is 25.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' Saved before the rewrite, as in the TEXT branch, because the Text assignment
                ' resets the caret.
                i = txtHeaderSetting.SelectionStart
                ' SelectedFeild supplies the tag name, so the one literal serves both the
                ' horizontal and the vertical variant.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtHeaderSetting.Focus()
                ' Len uses the live name, so the caret moves correctly for either tag: caret 10
                ' becomes 32 for the horizontal tag or 35 for the vertical one.
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header case of the line tags: txtSubHeader gets the 22- or 25-character
                ' snippet at its caret.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7: an empty txtSubTotal becomes exactly the line tag, and the caret
                ' ends at its length.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the line tag in txtItemDetails.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9: with caret 3 in txtGrandTotal, a horizontal line tag moves it to
                ' 25.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10: txtCarryOver gets the line tag at its caret.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8: txtBillSundry gets the line tag at its caret.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11: txtBroughtDown gets the line tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12: txtFooterSetting gets the line tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",0,50}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",0,50}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "" Then
            ' Empty name (or Nothing): nothing is inserted. The branch just returns focus to the
            ' active tab's editor and keeps the caret where it was.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' Saved first, because giving focus to the control can disturb the selection
                ' before the caret is set again.
                i = txtHeaderSetting.SelectionStart
                ' Focus comes back to the editor without changing its text.
                txtHeaderSetting.Focus()
                ' The caret is put back at the saved position unchanged, since no text was added
                ' here.
                txtHeaderSetting.SelectionStart = i
                ' A highlighted range is dropped, leaving the caret at the start of where that
                ' range was.
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header version of the refocus-only path for txtSubHeader.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Focus()
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 version of the refocus-only path for txtSubTotal.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Focus()
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 version of the refocus-only path.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Focus()
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 version of the refocus-only path.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Focus()
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 version of the refocus-only path.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Focus()
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 version of the refocus-only path.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Focus()
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 version of the refocus-only path.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Focus()
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 version of the refocus-only path for txtFooterSetting.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Focus()
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "WATERMARK" Then
            ' WATERMARK snippet repeats the word WATERMARK as its first argument and adds two
            ' preset numbers. "{WATERMARK,WATERMARK,100,45}" is 28 characters, so caret 0 moves to
            ' 28.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' Uses the name variable rather than a second literal, so the first WATERMARK
                ' comes from SelectedFeild and the second is fixed text.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtHeaderSetting.Focus()
                ' Example: an empty box ends with length 28 and the caret at 28.
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the 28-character watermark tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the watermark tag in txtSubTotal.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the watermark tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the watermark tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the watermark tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the watermark tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the watermark tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the watermark tag in txtFooterSetting.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",WATERMARK,100,45}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",WATERMARK,100,45}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "IMAGE" Then
            ' IMAGE snippet carries a literal PATH placeholder and two zero arguments for the user
            ' to overwrite. "{IMAGE,PATH,0,0}" is 16 characters, so caret 12 moves to 28.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' No file dialog is opened and the path is not checked here; the text is inserted
                ' exactly as written.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the 16-character image tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the image tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the image tag in txtItemDetails.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the image tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the image tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the image tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the image tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the image tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",PATH,0,0}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",PATH,0,0}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "FONT_ON" Then
            ' FONT_ON snippet carries a font name and a size of 10. The font name contains a
            ' space, so only commas separate the fields. The whole snippet is 24 characters, so
            ' caret 0 moves to 24.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' The font name is fixed text; the user edits it in the template after insertion.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the 24-character font tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the font tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the font tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the font tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the font tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the font tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the font tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the font tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",Courier New,10}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",Courier New,10}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "FONT_SIZE_ON" Then
            ' FONT_SIZE_ON snippet carries only a size of 10. "{FONT_SIZE_ON,10}" is 17
            ' characters, the same length as the TEXT snippet.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                ' Same caret handling as the other tags: with caret 8 and the 17-character
                ' snippet, the caret ends at 25.
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the font-size tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",10}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the font-size tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the font-size tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",10}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the font-size tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the font-size tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",10}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the font-size tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",10}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the font-size tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",10}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the font-size tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "BLANK_SPACE" Then
            ' BLANK_SPACE snippet carries one preset argument of 20. "{BLANK_SPACE,20}" is 16
            ' characters, so caret 4 moves to 20.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",20}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the blank-space tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",20}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the blank-space tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",20}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the blank-space tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",20}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the blank-space tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",20}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the blank-space tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",20}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the blank-space tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",20}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the blank-space tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",20}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the blank-space tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",20}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",20}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "ITEM_IMAGE" Then
            ' ITEM_IMAGE snippet has two zero arguments and, unlike IMAGE, no path field.
            ' "{ITEM_IMAGE,0,0}" is also 16 characters.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' Offered on every tab, not just Item Details; the form does not limit where the
                ' tag may be placed.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the item-image tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the item-image tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the item-image tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the item-image tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the item-image tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the item-image tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the item-image tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the item-image tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",0,0}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",0,0}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        ElseIf SelectedFeild = "COLOR_ON" Then
            ' COLOR_ON is the one branch that asks for input: ColorDialog1 opens as a modal dialog
            ' before any tab is checked, so it appears even when no caption matches.
            If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                ' lblColor's background shows a preview of the chosen colour.
                lblColor.BackColor = ColorDialog1.Color
                ' Stores the colour as decimal red, green and blue joined by commas, without
                ' alpha. For example, R=255, G=128, B=0 gives "255,128,0".
                txtColor.Text = ColorDialog1.Color.R & "," & ColorDialog1.Color.G & "," & ColorDialog1.Color.B
            End If
            ' The insertion below runs whether or not the dialog was cancelled. On cancel,
            ' txtColor keeps the previous pick, or any text typed into it, and that value is
            ' inserted.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' The argument text comes from txtColor at this moment, so the tag is "{COLOR_ON,"
                ' plus the stored triple plus "}", for example "{COLOR_ON,255,128,0}".
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtHeaderSetting.Focus()
                ' Here the length varies with the digits: "0,0,0" gives 16 characters and
                ' "255,255,255" gives 22. The example above is 20, so caret 5 moves to 25.
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the colour tag built from txtColor.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the colour tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the colour tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the colour tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the colour tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the colour tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the colour tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the colour tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & "," & txtColor.Text & "}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & "," & txtColor.Text & "}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If


        ElseIf SelectedFeild = "SET_ROW_HEIGHT" Then
            ' SET_ROW_HEIGHT uses the same ",10}" suffix as FONT_SIZE_ON with a different name.
            ' "{SET_ROW_HEIGHT,10}" is 19 characters, so caret 0 moves to 19.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the row-height tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & ",10}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the row-height tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the row-height tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & ",10}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the row-height tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & ",10}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the row-height tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & ",10}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the row-height tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & ",10}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the row-height tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & ",10}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the row-height tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & ",10}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & ",10}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If

        Else
            ' Fallback for any name not tested above: the name is wrapped in braces with no
            ' arguments. The length is the name length plus 2, so a name "ABC" inserts "{ABC}" and
            ' moves caret 7 to 12.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                i = txtHeaderSetting.SelectionStart
                ' No check is made on the name's content; commas or braces inside it are inserted
                ' as they are.
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, "{" & SelectedFeild & "}")
                txtHeaderSetting.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtHeaderSetting.SelectionStart = i
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                ' Sub Header receives the bare tag.
                i = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, "{" & SelectedFeild & "}")
                txtSubHeader.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtSubHeader.SelectionStart = i
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                ' Sub Total-F7 receives the bare tag.
                i = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, "{" & SelectedFeild & "}")
                txtSubTotal.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtSubTotal.SelectionStart = i
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                ' Item Details-F6 receives the bare tag.
                i = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, "{" & SelectedFeild & "}")
                txtItemDetails.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtItemDetails.SelectionStart = i
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                ' Grand Total-F9 receives the bare tag.
                i = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, "{" & SelectedFeild & "}")
                txtGrandTotal.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtGrandTotal.SelectionStart = i
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                ' Total Carry Over-F10 receives the bare tag.
                i = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, "{" & SelectedFeild & "}")
                txtCarryOver.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtCarryOver.SelectionStart = i
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                ' Bill Sundries-F8 receives the bare tag.
                i = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, "{" & SelectedFeild & "}")
                txtBillSundry.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtBillSundry.SelectionStart = i
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                ' Total Brought Down-F11 receives the bare tag.
                i = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, "{" & SelectedFeild & "}")
                txtBroughtDown.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtBroughtDown.SelectionStart = i
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                ' Footer-F12 receives the bare tag.
                i = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, "{" & SelectedFeild & "}")
                txtFooterSetting.Focus()
                i = i + Len("{" & SelectedFeild & "}")
                txtFooterSetting.SelectionStart = i
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If
        End If
        ' Runs after every branch, including the empty-name path, a cancelled colour dialog and a
        ' caption that matched no tab, so the style list closes on each call.
        ListPrintStyle.Visible = False
    End Sub
End Class
