''' <summary>
''' Edits one voucher series' notional-field settings: its caption, its nature (Percentage or
''' Amount), what it is calculated on, and a Yes/No cost-in-voucher flag. Load fills the pickers
''' from NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails. After the first Activated
''' event sets FirstTimeActivate, changing the nature rebuilds the calculate-on list. Save, by
''' button or F2, copies the controls into MasterStuctures.udtConfigNotationalDetails and writes the
''' caption to Master1 and the other three values to SeriesConfig, both for the row whose code is
''' ModSeriesCode. It then mirrors the saved values back into the global settings and closes the
''' form.
''' </summary>
Public Class frmConfigNotionalFld
    ''' <summary>
    ''' Series code placed in the WHERE clause of both UPDATE statements in cmdSave_Click, so the
    ''' caller must set it before the user saves.
    ''' </summary>
    Public ModSeriesCode As Long
    ''' <summary>
    ''' Stays False while Load assigns control text, so txtFieldNature_Text_Change ignores those
    ''' programmatic changes. It becomes True on the first activation.
    ''' </summary>
    Public FirstTimeActivate As Boolean
    ''' <summary>
    ''' Closes without saving, so neither the database nor the global settings change.
    ''' </summary>
    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, but only the first call changes the flag
    ''' and later calls do nothing.
    ''' </summary>
    Private Sub frmConfigNotionalFld_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If FirstTimeActivate = True Then
        Else
            FirstTimeActivate = True
        End If
    End Sub

    Private Sub frmConfigNotionalFld_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' cmdSave_Click does not read its arguments, so the key event args can be passed straight
        ' through. Escape closes without saving.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub frmConfigNotionalFld_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim CL As Long

        ' Reset here so the nature change handler skips the text assignments Load makes below.
        FirstTimeActivate = False
        ' Order matters: index 0 is Percentage and 1 is Amount. NotionalNature is stored as this
        ' index (see cmdSave_Click), so a stored 1 selects "Amount".
        txtFieldNature.ListBox1.Items.Add("Percentage")
        txtFieldNature.ListBox1.Items.Add("Amount")
        txtFieldNature.ListBox1.Text = "Percentage"
        txtFieldNature.TextBox1.Text = "Percentage"
        txtFieldName.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCaption
        txtFieldNature.ListBox1.SelectedIndex = NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalNature

        ' Copies the list's selected text into the box so that the nature test below sees the
        ' stored nature, not the "Percentage" placeholder.
        txtFieldNature.TextBox1.Text = txtFieldNature.ListBox1.Text

        ' Builds the calculate-on choices for the current nature and picks a default. This
        ' duplicates txtFieldNature_Text_Change, which is still inactive during Load, so both
        ' copies must be kept in step.
        If txtFieldNature.TextBox1.Text = "Percentage" Then
            txtCalOn.ListBox1.Items.Clear()
            txtCalOn.ListBox1.Items.Add("Item Price")
            txtCalOn.ListBox1.Items.Add("Item MRP")
            txtCalOn.ListBox1.Items.Add("Item Amount")
            txtCalOn.ListBox1.Items.Add("Item List Price")
            txtCalOn.ListBox1.Items.Add("Item Discount")
            txtCalOn.ListBox1.Items.Add("Item Taxable Amount")
            txtCalOn.TextBox1.Text = "Item Taxable Amount"

        ElseIf txtFieldNature.TextBox1.Text = "Amount" Then
            txtCalOn.ListBox1.Items.Clear()
            txtCalOn.ListBox1.Items.Add("Per Main Qty")
            txtCalOn.ListBox1.Items.Add("Per Alt Qty")
            txtCalOn.ListBox1.Items.Add("Per Sub Qty")
            txtCalOn.ListBox1.Items.Add("Lumsum")
            txtCalOn.TextBox1.Text = "Per Main Qty"
        End If

        ' Each stored NotionalCalOn constant is checked separately and mapped to its caption. A
        ' value matching no constant keeps the default chosen above.
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemPrice Then
            txtCalOn.TextBox1.Text = "Item Price"
            txtCalOn.ListBox1.Text = "Item Price"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemAmount Then
            txtCalOn.TextBox1.Text = "Item Amount"
            txtCalOn.ListBox1.Text = "Item Amount"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemMRP Then
            txtCalOn.TextBox1.Text = "Item MRP"
            txtCalOn.ListBox1.Text = "Item MRP"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemListPrice Then
            txtCalOn.TextBox1.Text = "Item List Price"
            txtCalOn.ListBox1.Text = "Item List Price"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemDiscount Then
            txtCalOn.TextBox1.Text = "Item Discount"
            txtCalOn.ListBox1.Text = "Item Discount"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerMainQty Then
            txtCalOn.TextBox1.Text = "Per Main Qty"
            txtCalOn.ListBox1.Text = "Per Main Qty"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerAltQty Then
            txtCalOn.TextBox1.Text = "Per Alt Qty"
            txtCalOn.ListBox1.Text = "Per Alt Qty"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerSubQty Then
            txtCalOn.TextBox1.Text = "Per Sub Qty"
            txtCalOn.ListBox1.Text = "Per Sub Qty"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_Lumsum Then
            txtCalOn.TextBox1.Text = "Lumsum"
            txtCalOn.ListBox1.Text = "Lumsum"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemTaxableAmount Then
            txtCalOn.TextBox1.Text = "Item Taxable Amount"
            txtCalOn.ListBox1.Text = "Item Taxable Amount"
        End If

        ' Final resync makes both boxes show whatever text their lists actually ended up with,
        ' overriding the direct assignments above.
        txtFieldNature.TextBox1.Text = txtFieldNature.ListBox1.Text
        txtCalOn.TextBox1.Text = txtCalOn.ListBox1.Text
        ' The stored flag is shown as Yes/No text, and cmdSave_Click converts it back with
        ' MasterYesNo2TrueFalse.
        txtNotionalField.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.EffectOfCostInVch)


    End Sub

    Private Sub txtFieldNature_Load(sender As System.Object, e As System.EventArgs) Handles txtFieldNature.Load

    End Sub

    Private Sub txtFieldNature_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtFieldNature.Text_Change
        ' Skips changes made before the first activation, so Load's own assignments do not clear
        ' the list and replace the calculate-on value loaded from settings.
        If FirstTimeActivate = False Then Exit Sub
        ' A user switch from Percentage to Amount swaps the list to the quantity options and
        ' resets the selection to "Per Main Qty". Any other text leaves the list unchanged.
        If txtFieldNature.TextBox1.Text = "Percentage" Then
            txtCalOn.ListBox1.Items.Clear()
            txtCalOn.ListBox1.Items.Add("Item Price")
            txtCalOn.ListBox1.Items.Add("Item MRP")
            txtCalOn.ListBox1.Items.Add("Item Amount")
            txtCalOn.ListBox1.Items.Add("Item List Price")
            txtCalOn.ListBox1.Items.Add("Item Discount")
            txtCalOn.ListBox1.Items.Add("Item Taxable Amount")
            txtCalOn.TextBox1.Text = "Item Taxable Amount"

        ElseIf txtFieldNature.TextBox1.Text = "Amount" Then
            txtCalOn.ListBox1.Items.Clear()
            txtCalOn.ListBox1.Items.Add("Per Main Qty")
            txtCalOn.ListBox1.Items.Add("Per Alt Qty")
            txtCalOn.ListBox1.Items.Add("Per Sub Qty")
            txtCalOn.ListBox1.Items.Add("Lumsum")
            txtCalOn.TextBox1.Text = "Per Main Qty"
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim SQLQ As String
        MasterStuctures.udtConfigNotationalDetails.NotionalCaption = txtFieldName.TextBox1.Text
        ' Nature is saved as the list index (0 or 1), not as its text, matching how Load restores
        ' it.
        MasterStuctures.udtConfigNotationalDetails.NotionalNature = txtFieldNature.ListBox1.SelectedIndex
        MasterStuctures.udtConfigNotationalDetails.EffectOfCostInVch = MasterYesNo2TrueFalse(txtNotionalField.TextBox1.Text)
        ' Maps the chosen caption back to its constant. Text matching none of these leaves
        ' NotionalCalOn at whatever MasterStuctures already held.
        If txtCalOn.TextBox1.Text = "Item Price" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemPrice
        End If
        If txtCalOn.TextBox1.Text = "Item MRP" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemMRP
        End If
        If txtCalOn.TextBox1.Text = "Item List Price" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemListPrice
        End If
        If txtCalOn.TextBox1.Text = "Item Discount" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemDiscount
        End If
        If txtCalOn.TextBox1.Text = "Per Main Qty" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerMainQty
        End If
        If txtCalOn.TextBox1.Text = "Per Alt Qty" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerAltQty
        End If
        If txtCalOn.TextBox1.Text = "Per Sub Qty" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_PerSubQty
        End If
        If txtCalOn.TextBox1.Text = "Lumsum" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_Lumsum
        End If
        If txtCalOn.TextBox1.Text = "Item Amount" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemAmount
        End If
        If txtCalOn.TextBox1.Text = "Item Taxable Amount" Then
            MasterStuctures.udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_ItemTaxableAmount
        End If
        ' Single quotes in the caption are doubled so it stays inside the SQL string literal, for
        ' example Tom's becomes Tom''s.
        SQLQ = " update  Master1 set [T35] = '" & Replace(MasterStuctures.udtConfigNotationalDetails.NotionalCaption, "'", "''") & "' " & "  where [code] = " & ModSeriesCode & " "

        C_EQ.RunSqlQueryExecute(SQLQ, 1, 0, "")
        ' The remaining values are concatenated unquoted as numbers into SeriesConfig columns V36,
        ' V37 and B81 for the same series code.
        SQLQ = " update  SeriesConfig set [V36] = " & MasterStuctures.udtConfigNotationalDetails.NotionalCalOn & ",[V37] = " & _
                                                       MasterStuctures.udtConfigNotationalDetails.NotionalNature & " ,[B81] = " & _
                                                       MasterStuctures.udtConfigNotationalDetails.EffectOfCostInVch & "  " & _
                                                       " where [code] = " & ModSeriesCode & " "

        C_EQ.RunSqlQueryExecute(SQLQ, 1, 0, "")
        ' The global settings are updated only after both queries run, so reopening the form shows
        ' the values just saved.
        NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCaption = MasterStuctures.udtConfigNotationalDetails.NotionalCaption
        NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalNature = MasterStuctures.udtConfigNotationalDetails.NotionalNature
        NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.EffectOfCostInVch = MasterStuctures.udtConfigNotationalDetails.EffectOfCostInVch
        NewGlobalConstant.ConfVoucherSeries.udtConfigNotationalDetails.NotionalCalOn = MasterStuctures.udtConfigNotationalDetails.NotionalCalOn

        Me.Close()
    End Sub

    Private Sub txtCalOn_Load(sender As System.Object, e As System.EventArgs) Handles txtCalOn.Load

    End Sub
End Class
