' Sets up a screen of item feature settings and keeps its dependent inputs in step with the user's
' Y/N answers. On load it fills each drop-down control's ListBox1 with a fixed set of choices and
' puts the first choice in its TextBox1. It then builds the KpListDefault1 feature list, leaving
' out entries whose GlobalConstant.ConfInventoryVij switch is off. Each Y/N control raises
' Text_Change, and its handler shows or hides the input that belongs to that feature. The config
' switches are read only in Load, so a change to them affects the list only on a new instance of
' the form. Button2, Label4 and Escape all close the form.
Partial Public Class frmBulkItemFeature
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Label4 and Escape call the same Close, so any step added before closing here must also be
    ''' added to those two handlers.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ' Label4 is the title bar's "X": it ends the screen as Button2 does.
    Private Sub Label4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape ends the screen the same way Button2 does; the caller disposes the form, so any
    ''' values entered on the screen are gone afterwards.
    ''' </summary>
    Private Sub frmBulkItemFeature_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' The form gets this key only when KeyPreview is on or the form itself has focus;
        ' otherwise the focused child control receives it first.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmBulkItemFeature_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Clearing first means the four unit choices are never appended after other entries, so
        ' index 0 is always "Main Unit".
        txtDefUnitSale.ListBox1.Items.Clear()
        txtDefUnitSale.ListBox1.Items.Add("Main Unit")
        txtDefUnitSale.ListBox1.Items.Add("Alt. Unit")
        txtDefUnitSale.ListBox1.Items.Add("Sub. Unit")
        txtDefUnitSale.ListBox1.Items.Add("All Unit")
        txtDefUnitSale.ListBox1.SelectedIndex = 0
        ' The shown text is set by hand to match index 0, because this code does not rely on the
        ' selection to fill TextBox1.
        txtDefUnitSale.TextBox1.Text = "Main Unit"

        ' The purchase default unit offers the same four choices in the same order as the sale
        ' default.
        txtDefUnitPur.ListBox1.Items.Clear()
        txtDefUnitPur.ListBox1.Items.Add("Main Unit")
        txtDefUnitPur.ListBox1.Items.Add("Alt. Unit")
        txtDefUnitPur.ListBox1.Items.Add("Sub. Unit")
        txtDefUnitPur.ListBox1.Items.Add("All Unit")
        txtDefUnitPur.ListBox1.SelectedIndex = 0
        txtDefUnitPur.TextBox1.Text = "Main Unit"

        ' The unit that the sale price applies to uses the same four-choice list, also starting at
        ' "Main Unit".
        txtSaleAppOn.ListBox1.Items.Clear()
        txtSaleAppOn.ListBox1.Items.Add("Main Unit")
        txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
        txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
        txtSaleAppOn.ListBox1.Items.Add("All Unit")
        txtSaleAppOn.ListBox1.SelectedIndex = 0
        txtSaleAppOn.TextBox1.Text = "Main Unit"

        ' The unit that the purchase price applies to gets the same list and starting choice
        ' again.
        txtPurAppOn.ListBox1.Items.Clear()
        txtPurAppOn.ListBox1.Items.Add("Main Unit")
        txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
        txtPurAppOn.ListBox1.Items.Add("Sub. Unit")
        txtPurAppOn.ListBox1.Items.Add("All Unit")
        txtPurAppOn.ListBox1.SelectedIndex = 0
        txtPurAppOn.TextBox1.Text = "Main Unit"

        ' This list has three choices, not four, and starts at "Not Required".
        txtPickItemInfo.ListBox1.Items.Clear()
        txtPickItemInfo.ListBox1.Items.Add("Not Required")
        txtPickItemInfo.ListBox1.Items.Add("From Item Description")
        txtPickItemInfo.ListBox1.Items.Add("From Item Add. Feild")
        txtPickItemInfo.ListBox1.SelectedIndex = 0
        txtPickItemInfo.TextBox1.Text = "Not Required"

        txtTypeOfItem.ListBox1.Items.Clear()
        txtTypeOfItem.ListBox1.Items.Add("Trading")
        txtTypeOfItem.ListBox1.Items.Add("Manufacturing")
        txtTypeOfItem.ListBox1.Items.Add("Services")
        txtTypeOfItem.ListBox1.Items.Add("Assembly")
        ' Text is set before the selection here, the reverse of the blocks above; both still end
        ' on "Trading".
        txtTypeOfItem.TextBox1.Text = "Trading"
        txtTypeOfItem.ListBox1.SelectedIndex = 0

        ' Entries are shown in the order added, so a new feature must be inserted at the right
        ' place among the conditional ones.
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("Default Unit for Purchase")
        KpListDefault1.ListBox1.Items.Add("Default Unit for Sale")
        ' A switch that is off drops its entry; with all four detail switches off, "Default Unit
        ' for Sale" is followed directly by "HSN Code".
        If GlobalConstant.ConfInventoryVij.EnableBatch = True Then KpListDefault1.ListBox1.Items.Add("Enable Batch Wise Details")
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then KpListDefault1.ListBox1.Items.Add("Enable MRP Wise Details")
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then KpListDefault1.ListBox1.Items.Add("Enable Parameter Wise Details")
        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then KpListDefault1.ListBox1.Items.Add("Enable Serial No. Wise Details")
        KpListDefault1.ListBox1.Items.Add("HSN Code")
        KpListDefault1.ListBox1.Items.Add("Item Price Info")
        KpListDefault1.ListBox1.Items.Add("Maintain Stock Balance")
        ' This switch is compared with -1 rather than True; -1 is the value True takes as a VB
        ' integer.
        If GlobalConstant.ConfInventoryVij.PickItemSizeInformation = -1 Then KpListDefault1.ListBox1.Items.Add("Pick Item Sizing Information")
        KpListDefault1.ListBox1.Items.Add("Purchase Price Applied On")
        KpListDefault1.ListBox1.Items.Add("Sales Discount Compound")
        KpListDefault1.ListBox1.Items.Add("Purchase Discount Compound")
        KpListDefault1.ListBox1.Items.Add("Sales Markup Compound")
        KpListDefault1.ListBox1.Items.Add("Purchase Markup Compound")
        KpListDefault1.ListBox1.Items.Add("Sales Price Applied on")
        KpListDefault1.ListBox1.Items.Add("Set Critical Levels")
        KpListDefault1.ListBox1.Items.Add("Specify Default MC")
        KpListDefault1.ListBox1.Items.Add("Specify Purchase Account")
        ' EnableItemWiseDiscount gates both this entry and the sale discount entry two lines down,
        ' just as EnableItemWiseMarkup gates both markup entries.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then KpListDefault1.ListBox1.Items.Add("Specify Purchase Discount Structure")
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then KpListDefault1.ListBox1.Items.Add("Specify Purchase Markup Structure")
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then KpListDefault1.ListBox1.Items.Add("Specify Sale Discount Structure")
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then KpListDefault1.ListBox1.Items.Add("Specify Sale Markup Structure")
        KpListDefault1.ListBox1.Items.Add("Specify Sales Account")
        KpListDefault1.ListBox1.Items.Add("Specify Vender Account")
        KpListDefault1.ListBox1.Items.Add("Stock Valution Method")
        KpListDefault1.ListBox1.Items.Add("Tax Category")
        KpListDefault1.ListBox1.Items.Add("Type of Items")
        ' As with the other controls, the shown text is set to match the first entry.
        KpListDefault1.TextBox1.Text = "Default Unit for Purchase"
        KpListDefault1.ListBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only the exact texts "N" and "Y" change visibility; any other text, such as an empty box,
    ''' leaves txtPurSpcDiscount as it was.
    ''' </summary>
    Private Sub txtPurDisStructure_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtPurDisStructure.Text_Change
        If txtPurDisStructure.TextBox1.Text = "N" Then
            txtPurSpcDiscount.Visible = False
        ElseIf txtPurDisStructure.TextBox1.Text = "Y" Then
            txtPurSpcDiscount.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The same N/Y rule controls whether the purchase markup input is shown.
    ''' </summary>
    Private Sub txtPurStrucMarkUp_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtPurStrucMarkUp.Text_Change
        If txtPurStrucMarkUp.TextBox1.Text = "N" Then
            txtPurSpcMarkup.Visible = False
        ElseIf txtPurStrucMarkUp.TextBox1.Text = "Y" Then
            txtPurSpcMarkup.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies to the sale discount input.
    ''' </summary>
    Private Sub txtSaleDisStructure_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtSaleDisStructure.Text_Change
        If txtSaleDisStructure.TextBox1.Text = "N" Then
            txtSaleSpcDiscount.Visible = False
        ElseIf txtSaleDisStructure.TextBox1.Text = "Y" Then
            txtSaleSpcDiscount.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies to the sale markup input.
    ''' </summary>
    Private Sub txtSaleStrucMarkUp_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtSaleStrucMarkUp.Text_Change
        If txtSaleStrucMarkUp.TextBox1.Text = "N" Then
            txtSaleSpcMarkup.Visible = False
        ElseIf txtSaleStrucMarkUp.TextBox1.Text = "Y" Then
            txtSaleSpcMarkup.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "Y" shows the sale account input and "N" hides it.
    ''' </summary>
    Private Sub txtSpcSaleAcc_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtSpcSaleAcc.Text_Change
        If txtSpcSaleAcc.TextBox1.Text = "N" Then
            txtSaleAcc.Visible = False
        ElseIf txtSpcSaleAcc.TextBox1.Text = "Y" Then
            txtSaleAcc.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "Y" shows the purchase account input and "N" hides it.
    ''' </summary>
    Private Sub txtSpcPurAcc_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtSpcPurAcc.Text_Change
        If txtSpcPurAcc.TextBox1.Text = "N" Then
            txtPurAccount.Visible = False
        ElseIf txtSpcPurAcc.TextBox1.Text = "Y" Then
            txtPurAccount.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The MC input and its txtFrzMC companion are always hidden or shown together.
    ''' </summary>
    Private Sub txtSpcMC_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtSpcMC.Text_Change
        If txtSpcMC.TextBox1.Text = "N" Then
            txtMC.Visible = False
            txtFrzMC.Visible = False
        ElseIf txtSpcMC.TextBox1.Text = "Y" Then
            txtMC.Visible = True
            txtFrzMC.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "Y" shows the vender input and "N" hides it; other text leaves it unchanged.
    ''' </summary>
    Private Sub txtDefVender_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtDefVender.Text_Change
        If txtDefVender.TextBox1.Text = "N" Then
            txtVender.Visible = False
        ElseIf txtDefVender.TextBox1.Text = "Y" Then
            txtVender.Visible = True
        End If
    End Sub

End Class
