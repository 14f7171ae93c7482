Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tab switch, including SelectTab calls from the navigation buttons. The list,
    ''' sort buttons and tree are hidden first so no tab inherits them from the one before. Focus
    ''' then goes to that tab's editor, so the tab order must stay in step with these indices: 0
    ''' line header, 1 header, 2 sub-header, 3 item details, 4 subtotal, 5 bill sundry, 6 grand
    ''' total, 7 carry-over, 8 brought-down, 9 footer.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ListDefault.Visible = False
        cmdAlphabetic.Visible = False
        cmdCategorized.Visible = False
        TreeCategory.Visible = False

        ' Only tab 0 hides the line, column and total labels and the color picker. Every other tab
        ' leaves them as they were, so they can still show the last values from another box.
        If TabControl1.SelectedIndex = 0 Then
            txtLineHeader.Focus()
            lblLine.Visible = False
            lblCol.Visible = False
            lblTotalLine.Visible = False
            cmdPickColor.Visible = False
            lblColor.Visible = False
            txtColor.Visible = False
            ListDefault.Visible = False
            cmdAlphabetic.Visible = False
            cmdCategorized.Visible = False
            TreeCategory.Visible = False
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtHeaderSetting.Focus()
            ListDefault.Visible = False
            cmdAlphabetic.Visible = False
            cmdCategorized.Visible = False
            TreeCategory.Visible = False
        End If
        If TabControl1.SelectedIndex = 2 Then
            txtSubHeader.Focus()
        End If
        If TabControl1.SelectedIndex = 3 Then
            txtItemDetails.Focus()
        End If
        If TabControl1.SelectedIndex = 4 Then
            txtSubTotal.Focus()
        End If
        If TabControl1.SelectedIndex = 5 Then
            txtBillSundry.Focus()
        End If
        If TabControl1.SelectedIndex = 6 Then
            txtGrandTotal.Focus()
        End If
        If TabControl1.SelectedIndex = 7 Then
            txtCarryOver.Focus()
        End If
        If TabControl1.SelectedIndex = 8 Then
            txtBroughtDown.Focus()
        End If
        If TabControl1.SelectedIndex = 9 Then
            txtFooterSetting.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The position labels are shown only for the item-details, grand-total and footer boxes, and
    ''' they are never hidden when these boxes lose focus.
    ''' </summary>
    Private Sub txtItemDetails_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemDetails.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    ''' <summary>
    ''' Only KeyUp refreshes the labels, so moving the caret with the mouse leaves them stale until
    ''' a key is released.
    ''' </summary>
    Private Sub txtItemDetails_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemDetails.KeyUp
        ' GetLineFromCharIndex is zero-based, so 1 is added to show 1-based lines. The + binds
        ' tighter than &, so a caret on the third line shows "Line No : 3".
        lblLine.Text = "Line No : " & txtItemDetails.GetLineFromCharIndex(txtItemDetails.SelectionStart) + 1
        ' The column is the caret offset from the start of its line and stays zero-based. A caret
        ' at the start of a line shows 0, and one after "abc" shows 3.
        lblCol.Text = "Column : " & txtItemDetails.SelectionStart - txtItemDetails.GetFirstCharIndexOfCurrentLine
        ' This counts entries in Lines, so it can differ from the 1-based Line No shown above, for
        ' example in an empty box.
        lblTotalLine.Text = "Total Line : " & txtItemDetails.Lines.Count
    End Sub

    Private Sub txtGrandTotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrandTotal.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    Private Sub txtGrandTotal_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrandTotal.KeyUp
        lblLine.Text = "Line No : " & txtGrandTotal.GetLineFromCharIndex(txtGrandTotal.SelectionStart) + 1
        lblCol.Text = "Column : " & txtGrandTotal.SelectionStart - txtGrandTotal.GetFirstCharIndexOfCurrentLine
        lblTotalLine.Text = "Total Line : " & txtGrandTotal.Lines.Count
    End Sub

    Private Sub txtFooterSetting_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooterSetting.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    Private Sub txtFooterSetting_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFooterSetting.KeyUp
        lblLine.Text = "Line No : " & txtFooterSetting.GetLineFromCharIndex(txtFooterSetting.SelectionStart) + 1
        lblCol.Text = "Column : " & txtFooterSetting.SelectionStart - txtFooterSetting.GetFirstCharIndexOfCurrentLine
        lblTotalLine.Text = "Total Line : " & txtFooterSetting.Lines.Count
    End Sub

    ''' <summary>
    ''' Each navigation button selects a tab by index rather than by page, so reordering or
    ''' inserting tabs means updating every SelectTab index here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TabControl1.SelectTab(8)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TabControl1.SelectTab(9)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' The last step moves focus to Save instead of switching tabs.
        cmdSave.Focus()
    End Sub

    Private Sub cmdBack_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack3.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack4.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        TabControl1.SelectTab(8)
    End Sub
End Class
