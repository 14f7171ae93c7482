' Shows and edits one item's notional value through shared globals: the caller sets
' tmpAmtCalculateOn, tmpItemNotationalPer and tmpItemNotationalAmt before showing the form, and
' Load formats them into the labels and input box. udtConfigNotationalDetails picks the base
' caption and the "%" or "Rs." unit. Saving with the button or F2 copies the input and lblCalAmt
' back into the two globals. Escape or the close label leaves them unchanged.
Partial Public Class frmVchNotational

    ''' <summary>
    ''' Base amount for lblCalOn. Load is the only place that reads it, so the caller must assign it
    ''' before the form is shown.
    ''' </summary>
    Public tmpAmtCalculateOn As Double

    Public Sub New()
        InitializeComponent()
        AddHandler txtItemMRP.Text_Change, AddressOf txtItemMRP_Text_Change
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    Private Sub frmVchItemMrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same code as the Save button, so both write the globals in the same way.
            Call cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Val reads only the leading digits. Blank or non-numeric text such as "abc" gives 0 and
        ' is replaced with "0.00" before it is stored.
        If Val(txtItemMRP.TextBox1.Text) = 0 Then
            txtItemMRP.TextBox1.Text = "0.00"
        End If

        tmpItemNotationalPer = txtItemMRP.TextBox1.Text
        ' The amount is copied from the label's formatted text, not recalculated here.
        tmpItemNotationalAmt = Me.lblCalAmt.Text

        Me.Close()
    End Sub
    Private Sub frmVchItemMrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        EnterKey_NotValid = False

        If udtConfigNotationalDetails.NotionalCalOn = 0 Then
            Me.Label1.Text = "Calculate On Item Price: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 1 Then
            Me.Label1.Text = "Calculate On Item MRP: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 2 Then
            Me.Label1.Text = "Calculate On Item List Price: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 3 Then
            Me.Label1.Text = "Calculate On Item Discount: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 4 Then
            Me.Label1.Text = "Calculate On Per Main Qty: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 5 Then
            Me.Label1.Text = "Calculate On Per Alt Qty: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 6 Then
            Me.Label1.Text = "Calculate On Per Sub Qty: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 7 Then
            Me.Label1.Text = "Calculate On Lum Sum: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 8 Then
            Me.Label1.Text = "Calculate On Item Amount: "
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 9 Then
            Me.Label1.Text = "Calculate On Item Taxable Amount: "
        End If

        Me.lblRemark1.Text = udtConfigNotationalDetails.NotionalCaption
        'Nature
        If udtConfigNotationalDetails.NotionalNature = 0 Then
            Me.lblPerAmt.Text = "%"
        End If
        If udtConfigNotationalDetails.NotionalNature = 1 Then
            Me.lblPerAmt.Text = "Rs."
        End If

        ' These checks run after the nature checks and cover every NotionalCalOn value from 0 to
        ' 9. The unit set from NotionalNature therefore stays only when NotionalCalOn is outside
        ' that range; for example, nature 1 with CalOn 2 shows "%".
        If udtConfigNotationalDetails.NotionalCalOn = 0 Then
            Me.lblPerAmt.Text = "%"
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 1 Then
            Me.lblPerAmt.Text = "%"
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 2 Then
            Me.lblPerAmt.Text = "%"
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 3 Then
            Me.lblPerAmt.Text = "%"
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 4 Then
            Me.lblPerAmt.Text = "Rs."
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 5 Then
            Me.lblPerAmt.Text = "Rs."
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 6 Then
            Me.lblPerAmt.Text = "Rs."
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 7 Then
            Me.lblPerAmt.Text = "Rs."
        End If
        If udtConfigNotationalDetails.NotionalCalOn = 8 Then
            Me.lblPerAmt.Text = "%"
        End If

        If udtConfigNotationalDetails.NotionalCalOn = 9 Then
            Me.lblPerAmt.Text = "%"
        End If


        ' All three values are formatted to 2 decimals, so the input starts from the previously
        ' saved percentage or amount.
        Me.lblCalOn.Text = KPCurrencyFormat(tmpAmtCalculateOn, 2)
        txtItemMRP.TextBox1.Text = KPCurrencyFormat(tmpItemNotationalPer, 2)
        Me.lblCalAmt.Text = KPCurrencyFormat(tmpItemNotationalAmt, 2)

    End Sub

    Private Sub txtItemMRP_Load(sender As System.Object, e As System.EventArgs) Handles txtItemMRP.Load

    End Sub
End Class
