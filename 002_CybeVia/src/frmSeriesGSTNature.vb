''' <summary>
''' A picker window that fills a list with GST nature options based on the voucher type passed in,
''' preselects a default, and on confirmation writes the chosen index and text to shared
''' GlobalConstant fields before closing. The caller must set MasterVchType before the form loads,
''' because the list is built only in Load. Types 15, 16 and 19 share one seven-item list, 14 gets
''' two items, and 17 and 18 get three items that default to the last one. Any other value leaves
''' the list empty. Escape or the label closes without storing anything, while F2 or Enter commits
''' the highlighted entry.
''' </summary>
Public Class frmSeriesGSTNature
    ''' <summary>
    ''' Read only in Load, so a value assigned after the form has loaded changes nothing.
    ''' </summary>
    Public MasterVchType As Integer

    Private Sub frmSeriesGSTNature_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here leaves both GlobalConstant fields as they were, so the caller sees its
        ' previous selection.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then
            ' The text box is overwritten from the list first, so the stored nature always matches
            ' the highlighted entry rather than anything typed. With an empty list the index is -1
            ' and the text is empty.
            Me.txtGSTNature.TextBox1.Text = Me.txtGSTNature.ListBox1.Text
            ' This is a list position, not a fixed code, so its meaning depends on the voucher
            ' type. For example, index 2 is "Registered Expense (B2B)" for type 19 but "Not
            ' Applicable" for type 17.
            GlobalConstant.SelectVchGSTID = Me.txtGSTNature.ListBox1.SelectedIndex
            GlobalConstant.SelectVchGSTNature = Me.txtGSTNature.TextBox1.Text
            Me.Close()
        End If
    End Sub

    Private Sub frmSeriesGSTNature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MasterVchType = 19 Then
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable/Non-GST")
            Me.txtGSTNature.ListBox1.Items.Add("RCM/Unreg. Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Registered Expense (B2B)")
            Me.txtGSTNature.ListBox1.Items.Add("Tax Paid Expense (B2C)")
            Me.txtGSTNature.ListBox1.Items.Add("Exempt Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Refund against Advance Receipt")
            Me.txtGSTNature.ListBox1.Items.Add("GST Payment to Government")
            Me.txtGSTNature.ListBox1.SelectedIndex = 0

            Me.txtGSTNature.TextBox1.Text = "Not Applicable/Non-GST"
        ElseIf MasterVchType = 14 Then
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable")
            Me.txtGSTNature.ListBox1.Items.Add("Advance Receipt")
            Me.txtGSTNature.ListBox1.SelectedIndex = 0
            Me.txtGSTNature.TextBox1.Text = "Not Applicable"
        ElseIf MasterVchType = 16 Then
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable/Non-GST")
            Me.txtGSTNature.ListBox1.Items.Add("RCM/Unreg. Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Registered Expense (B2B)")
            Me.txtGSTNature.ListBox1.Items.Add("Tax Paid Expense (B2C)")
            Me.txtGSTNature.ListBox1.Items.Add("Exempt Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Refund against Advance Receipt")
            Me.txtGSTNature.ListBox1.Items.Add("GST Payment to Government")
            Me.txtGSTNature.ListBox1.SelectedIndex = 0
            Me.txtGSTNature.TextBox1.Text = "Not Applicable/Non-GST"
        ElseIf MasterVchType = 15 Then
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable/Non-GST")
            Me.txtGSTNature.ListBox1.Items.Add("RCM/Unreg. Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Registered Expense (B2B)")
            Me.txtGSTNature.ListBox1.Items.Add("Tax Paid Expense (B2C)")
            Me.txtGSTNature.ListBox1.Items.Add("Exempt Expense")
            Me.txtGSTNature.ListBox1.Items.Add("Refund against Advance Receipt")
            Me.txtGSTNature.ListBox1.Items.Add("GST Payment to Government")
            Me.txtGSTNature.ListBox1.SelectedIndex = 0
            Me.txtGSTNature.TextBox1.Text = "Not Applicable/Non-GST"
        ElseIf MasterVchType = 18 Then
            Me.txtGSTNature.ListBox1.Items.Add("Dr. Note Issued against Sale")
            Me.txtGSTNature.ListBox1.Items.Add("Cr. Note Received against Purchase")
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable")
            ' Index 2 is the third item, so the highlighted default agrees with the "Not
            ' Applicable" text set below.
            Me.txtGSTNature.ListBox1.SelectedIndex = 2
            Me.txtGSTNature.TextBox1.Text = "Not Applicable"

        ElseIf MasterVchType = 17 Then
            Me.txtGSTNature.ListBox1.Items.Add("Dr. Note Issued against Sale")
            Me.txtGSTNature.ListBox1.Items.Add("Cr. Note Received against Purchase")
            Me.txtGSTNature.ListBox1.Items.Add("Not Applicable")
            Me.txtGSTNature.ListBox1.SelectedIndex = 2
            Me.txtGSTNature.TextBox1.Text = "Not Applicable"

        End If
    End Sub

    Private Sub txtGSTNature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGSTNature.Load

    End Sub

    Private Sub txtGSTNature_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGSTNature.Text_KeyDown
        ' Enter repeats the F2 commit in the form's KeyDown, so both paths must be changed
        ' together.
        If e.KeyCode = Keys.Enter Then

            Me.txtGSTNature.TextBox1.Text = Me.txtGSTNature.ListBox1.Text


            GlobalConstant.SelectVchGSTID = Me.txtGSTNature.ListBox1.SelectedIndex
            GlobalConstant.SelectVchGSTNature = Me.txtGSTNature.TextBox1.Text


            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Acts as a close button and stores no selection, just like Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

End Class
