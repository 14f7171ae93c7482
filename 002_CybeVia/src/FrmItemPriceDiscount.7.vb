' Edits an item's list price, five discount values and amounts, and a discount or markup
' structure, then hands the results back through shared variables. The shared tmpItemDiscount flag
' picks discount or markup mode throughout: it selects CalculateDis or CalculateMark on Enter, and
' it sets which structure type and category number (30 or 31) are used. Save copies the fields
' into the Vch_tmp variables and closes the form. The structure field opens the structure master
' dialog to add or modify a structure, and on validation resolves the structure code and reapplies
' the structure settings. Dragging the title label moves the borderless form.
Partial Public Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form

    Private Sub txtListPrice_Load(sender As System.Object, e As System.EventArgs) Handles txtListPrice.Load

    End Sub

    Private Sub txtListPrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListPrice.Text_Change
        ' Changes made while FirstTimeActive is False do not count as edits, so EditText is only
        ' raised once that flag is True.
        If FirstTimeActive = False Then Exit Sub
        EditText = True
    End Sub

    Private Sub txtListPrice_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtListPrice.Text_KeyDown
        ' Enter always recalculates in the current mode, whether or not the price was edited.
        If e.KeyCode = Keys.Enter Then
            If tmpItemDiscount = True Then
                CalculateDis()
            Else
                CalculateMark()
            End If
        End If
        ' Only after an edit does Enter clear EditText and raise tmpMainListPrice, so the next
        ' Enter without typing only recalculates.
        If e.KeyCode = Keys.Enter And EditText = True Then
            EditText = False
            tmpMainListPrice = True

        End If
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' tmpMainListPrice is set here even if the price was never edited.
        tmpMainListPrice = True
        ' The raw text of each control is stored, not parsed numbers, so callers receive exactly
        ' what is displayed.
        Vch_tmpListPrice = txtListPrice.TextBox1.text
        Vch_tmpDisPer1 = Disc1Value.TextBox1.text
        Vch_tmpDisPer2 = Disc2Value.TextBox1.text
        Vch_tmpDisPer3 = Disc3Value.TextBox1.text
        Vch_tmpDisPer4 = Disc4Value.TextBox1.text
        Vch_tmpDisPer5 = Disc5Value.TextBox1.text
        Vch_tmpDisAmt1 = Disc1Amt.Text
        Vch_tmpDisAmt2 = Disc2Amt.Text
        Vch_tmpDisAmt3 = Disc3Amt.Text
        Vch_tmpDisAmt4 = Disc4Amt.Text
        Vch_tmpDisAmt5 = Disc5Amt.Text
        ' The price after the fifth discount stage is what is saved as the effective price.
        Vch_tmpDisEffectPrice = Disc5Price.Text
        ' The flag is reset before closing, so the caller sees the Enter process as not complete.
        tmptestEnter_ProcessComplete = False
        Me.Close()
    End Sub
    Private Sub Disc2Value_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Disc2Value.Load

    End Sub
    Private Sub Disc3Value_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disc3Value.Load

    End Sub
    Private Sub Disc4Value_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disc4Value.Load

    End Sub
    Private Sub Disc5Value_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disc5Value.Load

    End Sub
    Private Sub TopGrpBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopGrpBox.Click

    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' The cursor's offset from the form's top-left is saved so the grab point stays fixed. For
        ' example, with the cursor at X=500 and Left=300, mousex is 200, and moving the cursor to
        ' X=650 sets Left to 450.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub txtSpcItmDis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStructureName.Load

    End Sub

    Private Sub txtStructureName_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStructureName.Text_GotFocus
        ' This snapshot lets Validated tell whether the structure name actually changed.
        txtStructureName.TextListBefore = txtStructureName.TextBox1.Text
    End Sub

    Private Sub txtStructureName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStructureName.Text_KeyDown
        If tmpItemDiscount = True Then
            ' F3 or Alt+C adds a structure. The markup branch below checks the same
            ' DiscountStructure_Add permission.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
                If ConfUserControl.MasterDetails.DiscountStructure_Add = False Then Exit Sub
                frmDisMarkupStructure.Master_F3New = True
                ' Master_F3 is cleared before the dialog, so a dialog that returns no name leaves
                ' it empty and the handler exits.
                Master_F3 = ""
                frmDisMarkupStructure.MarkupDiscountType = "Discount"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Discount Structrue Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
                frmDisMarkupStructure.ShowDialog(Me)
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' explicitly here.
                frmDisMarkupStructure.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' The list is replaced with only the new name, which is selected and shown in the
                ' text box.
                txtStructureName.ListBox1.Items.Clear()
                txtStructureName.ListBox1.Items.Add(Master_F3)
                txtStructureName.ListBox1.SelectedIndex = 0
                txtStructureName.TextBox1.Text = Master_F3
                ' The shared variable is cleared after use so a stale name is not reused later.
                Master_F3 = ""
            End If
            ' Alt+M or Ctrl+M opens the dialog to modify the structure currently named in the
            ' field, resolved to its code in category 30.
            If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
                If ConfUserControl.MasterDetails.DiscountStructure_Modify = False Then Exit Sub
                frmDisMarkupStructure.MarkupDiscountType = "Discount"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Discount Structrue Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
                frmDisMarkupStructure.ModMasterCode = C_MS.MasterName2Code(txtStructureName.TextBox1.Text, 30, 0)
                frmDisMarkupStructure.ShowDialog(Me)
                frmDisMarkupStructure.Dispose()
                If Master_AltM = "" Then Exit Sub
                txtStructureName.ListBox1.Items.Clear()
                txtStructureName.ListBox1.Items.Add(Master_AltM)
                txtStructureName.ListBox1.SelectedIndex = 0
                txtStructureName.TextBox1.Text = Master_AltM
                ' Master_AltM is cleared after use so the next modify does not pick up this name.
                Master_AltM = ""
            End If
        Else
            ' This branch matches the discount branch, except for the "Markup" type, its titles
            ' and category 31.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
                If ConfUserControl.MasterDetails.DiscountStructure_Add = False Then Exit Sub
                frmDisMarkupStructure.Master_F3New = True
                Master_F3 = ""
                frmDisMarkupStructure.MarkupDiscountType = "Markup"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Markup Structrue Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
                frmDisMarkupStructure.ShowDialog(Me)
                frmDisMarkupStructure.Dispose()
                If Master_F3 = "" Then Exit Sub
                txtStructureName.ListBox1.Items.Clear()
                txtStructureName.ListBox1.Items.Add(Master_F3)
                txtStructureName.ListBox1.SelectedIndex = 0
                txtStructureName.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
            If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
                If ConfUserControl.MasterDetails.DiscountStructure_Modify = False Then Exit Sub
                frmDisMarkupStructure.MarkupDiscountType = "Markup"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structrue Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
                frmDisMarkupStructure.ModMasterCode = C_MS.MasterName2Code(txtStructureName.TextBox1.Text, 31, 0)
                frmDisMarkupStructure.ShowDialog(Me)
                frmDisMarkupStructure.Dispose()
                If Master_AltM = "" Then Exit Sub
                txtStructureName.ListBox1.Items.Clear()
                txtStructureName.ListBox1.Items.Add(Master_AltM)
                txtStructureName.ListBox1.SelectedIndex = 0
                txtStructureName.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub

    Private Sub txtStructureName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStructureName.Validated
        If tmpItemDiscount = True Then
            ' The name resolves to a code in category 30 for discounts and 31 for markups, so
            ' switching modes changes which master list is searched.
            tmpStructureName = C_MS.MasterName2Code(txtStructureName.TextBox1.Text, 30, 0)
        Else
            tmpStructureName = C_MS.MasterName2Code(txtStructureName.TextBox1.Text, 31, 0)
        End If
        ' Structure settings are reapplied only when the text differs from the value saved on
        ' focus.
        If txtStructureName.TextListBefore <> txtStructureName.TextBox1.Text Then
            Call ReStructure_setting()
        End If
    End Sub
End Class
