''' <summary>
''' Edits how interest rates (type 1) or discount rates (type 0) are configured, working on the
''' shared settings held in GlobalConstant.ConfAcctVij. On load, the three picker controls are
''' filled with fixed option lists and then positioned from the stored indices. On save, the current
''' list indices and the slab count are written back and the form closes. Because only positions are
''' stored, the order in which items are added on load is the mapping between stored numbers and
''' option labels. The slab-count field is shown only for the day-slab option and is held between 0
''' and 5 as it is typed.
''' </summary>
Public Class frmAccWiseInterestDiscRate
    ''' <summary>
    ''' Set this before the form loads: 1 selects the interest settings and 0 the discount settings,
    ''' while any other value fills no basis options and makes save store nothing.
    ''' </summary>
    Public type As Integer
    Private Sub frmAccWiseInterestDiscRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Ctrl+S, Alt+S and F2 all run the save handler, which also closes the form.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmAccWiseInterestDiscRate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------Fill Account Setting 2016.10.05 ----------------
        txtSetting.ListBox1.Items.Add("Account Level")
        txtSetting.ListBox1.Items.Add("Account Group Level")
        txtSetting.ListBox1.Items.Add("Group Reference Level")
        txtSetting.ListBox1.Text = "Account Level"
        txtSetting.TextBox1.Text = "Account Level"
        '------------------------------------------------------
        '------------Fill Account Type 2016.10.05 ----------------
        txttype.ListBox1.Items.Add("Single Percentage")
        txttype.ListBox1.Items.Add("Day Slabs wise Percentage")
        txttype.ListBox1.Text = "Single Percentage"
        txttype.TextBox1.Text = "Single Percentage"
        '-----------------------------------------------------------

        If type = 1 Then
            lblTitle.Text = "Config Interest Rate"
            Label2.Text = "Basis"
            txtBasis.ListBox1.Items.Add("Monthly")
            txtBasis.ListBox1.Items.Add("Yearly")
            txtBasis.ListBox1.Text = "Monthly"
            txtBasis.TextBox1.Text = "Monthly"
        ElseIf type = 0 Then
            lblTitle.Text = "Config Discount Rate"
            Label2.Text = "Treatment"
            txtBasis.ListBox1.Items.Add("Show Pending Report")
            txtBasis.ListBox1.Items.Add("Post Discount Entry ")
            txtBasis.ListBox1.Text = "Show Pending Report"
            txtBasis.TextBox1.Text = "Show Pending Report"
        End If

        ' Stored values are list positions, so each SelectedIndex must be set after the items
        ' above exist; for example, an InterestRateType of 1 selects "Day Slabs wise Percentage".
        ' Copying ListBox1.Text into TextBox1 keeps the shown text in step with the selection.
        If type = 1 Then
            txtSetting.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateSetting
            txtSetting.TextBox1.Text = txtSetting.ListBox1.Text

            txttype.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateType
            txttype.TextBox1.Text = txttype.ListBox1.Text

            txtBasis.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateBasis
            txtBasis.TextBox1.Text = txtBasis.ListBox1.Text

            txtNoSlab.TextBox1.Text = CStr(GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateNoSlab)
        ElseIf type = 0 Then
            txtSetting.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateSetting
            txtSetting.TextBox1.Text = txtSetting.ListBox1.Text

            txttype.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateType
            txttype.TextBox1.Text = txttype.ListBox1.Text

            txtBasis.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateBasis
            txtBasis.TextBox1.Text = txtBasis.ListBox1.Text

            txtNoSlab.TextBox1.Text = CStr(GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateNoSlab)
        End If
        ' Applies the same rule as txttype_Text_Change here, so the slab field matches the loaded
        ' type when the form opens.
        If txttype.TextBox1.Text = "Day Slabs wise Percentage" Then
            Label3.Enabled = True
            txtNoSlab.Visible = True
        Else
            Label3.Enabled = False
            txtNoSlab.Visible = False
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If type = 1 Then
            ' Saves positions rather than labels, matching how load reads them back through
            ' SelectedIndex.
            GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateSetting = txtSetting.ListBox1.SelectedIndex
            GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateType = txttype.ListBox1.SelectedIndex
            GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateBasis = txtBasis.ListBox1.SelectedIndex
            ' The slab count is stored whichever type is chosen, even while its field is hidden.
            GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateNoSlab = CInt(txtNoSlab.TextBox1.Text)
        ElseIf type = 0 Then
            GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateSetting = txtSetting.ListBox1.SelectedIndex
            GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateType = txttype.ListBox1.SelectedIndex
            GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateBasis = txtBasis.ListBox1.SelectedIndex
            GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateNoSlab = CInt(txtNoSlab.TextBox1.Text)
        End If

        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txttype_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttype.Load

    End Sub

    Private Sub txttype_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttype.Text_Change
        ' The comparison is by label text, so it must match the string added to txttype during
        ' load exactly.
        If txttype.TextBox1.Text = "Day Slabs wise Percentage" Then
            Label3.Enabled = True
            txtNoSlab.Visible = True
        Else
            Label3.Enabled = False
            txtNoSlab.Visible = False
        End If
    End Sub

    Private Sub txtNoSlab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoSlab.Load

    End Sub

    Private Sub txtNoSlab_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoSlab.Text_Change
        ' Val reads the leading number, so "7" becomes "5", while "-2" and text with no leading
        ' digits, including empty text, become "0". Values between 0 and 5 are left as typed, so
        ' "3.5" stays and is rounded to 4 by CInt on save.
        If Val(txtNoSlab.TextBox1.Text) >= 5 Then
            txtNoSlab.TextBox1.Text = "5"
        ElseIf Val(txtNoSlab.TextBox1.Text) <= 0 Then
            txtNoSlab.TextBox1.Text = "0"
        End If
    End Sub
End Class
