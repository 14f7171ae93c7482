''' <summary>
''' Lets the user edit five expense values and their remarks, held in the shared udtPurAddExpense.
''' Load copies the stored values into the text boxes, formatting each value with KPCurrencyFormat.
''' Any value edit recomputes the running total shown in Label1. Button1 (or F2) writes every field
''' back and sets YesNoClick to 1 before closing, while Escape and lblClose close without writing
''' anything back.
''' </summary>
Public Class frmPurcAddExpCost
    Private Sub frmPurcAddExpCost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without saving, and F2 reuses Button1's handler so the keyboard confirms
        ' exactly as the button does.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then Button1_Click(sender, e)
    End Sub
    Private Sub frmPurcAddExpCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtV1.Focus()
        txtV1.TextBox1.Text = KPCurrencyFormat(udtPurAddExpense.ExpenseValue1, 2)
        txtV2.TextBox1.Text = KPCurrencyFormat(udtPurAddExpense.ExpenseValue2, 2)
        txtV3.TextBox1.Text = KPCurrencyFormat(udtPurAddExpense.ExpenseValue3, 2)
        txtV4.TextBox1.Text = KPCurrencyFormat(udtPurAddExpense.ExpenseValue4, 2)
        txtV5.TextBox1.Text = KPCurrencyFormat(udtPurAddExpense.ExpenseValue5, 2)
        txtRemark1.TextBox1.Text = udtPurAddExpense.ExpenseRemark1
        txtRemark2.TextBox1.Text = udtPurAddExpense.ExpenseRemark2
        txtRemark3.TextBox1.Text = udtPurAddExpense.ExpenseRemark3
        txtRemark4.TextBox1.Text = udtPurAddExpense.ExpenseRemark4
        txtRemark5.TextBox1.Text = udtPurAddExpense.ExpenseRemark5
        ' The header takes the company currency symbol, since the boxes hold plain numbers.
        Label3.Text = "Values (" & CompanyInfoIxdatix.CurrSymbol & ")"
    End Sub

    ''' <summary>
    ''' All five value handlers call CalculateWidth, so the total in Label1 follows an edit in any
    ''' box.
    ''' </summary>
    Private Sub txtV1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV1.Text_Change
        CalculateWidth()
    End Sub

    Private Sub txtV2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV2.Text_Change
        CalculateWidth()
    End Sub

    Private Sub txtV3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV3.Text_Change
        CalculateWidth()
    End Sub

    Private Sub txtV4_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV4.Text_Change
        CalculateWidth()
    End Sub

    Private Sub txtV5_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV5.Text_Change
        CalculateWidth()
    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Values are assigned from the box text as typed.
        udtPurAddExpense.ExpenseValue1 = txtV1.TextBox1.Text
        udtPurAddExpense.ExpenseValue2 = txtV2.TextBox1.Text
        udtPurAddExpense.ExpenseValue3 = txtV3.TextBox1.Text
        udtPurAddExpense.ExpenseValue4 = txtV4.TextBox1.Text
        udtPurAddExpense.ExpenseValue5 = txtV5.TextBox1.Text

        udtPurAddExpense.ExpenseRemark1 = txtRemark1.TextBox1.Text
        udtPurAddExpense.ExpenseRemark2 = txtRemark2.TextBox1.Text
        udtPurAddExpense.ExpenseRemark3 = txtRemark3.TextBox1.Text
        udtPurAddExpense.ExpenseRemark4 = txtRemark4.TextBox1.Text
        udtPurAddExpense.ExpenseRemark5 = txtRemark5.TextBox1.Text
        ' Only this path sets YesNoClick, so a close by any other route leaves it unchanged.
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ' Total of the five expense values.
    Private Sub CalculateWidth()
        ' Val reads only a leading number and gives 0 for blank or non-numeric text, so "12.5",
        ' "", "abc", "3" and "4" total 19.5.
        Label1.Text = KPCurrencyFormat(Val(txtV1.TextBox1.Text) + Val(txtV2.TextBox1.Text) + Val(txtV3.TextBox1.Text) + Val(txtV4.TextBox1.Text) + Val(txtV5.TextBox1.Text), 2)
    End Sub
End Class
