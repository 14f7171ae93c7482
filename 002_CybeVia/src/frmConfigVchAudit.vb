''' <summary>
''' Voucher-audit setup screen: on load it sizes itself to the screen, styles the shared background
''' control, fills a list with voucher type names and prepares a three-column grid of 100 numbered
''' rows for type, series and auditing users. Typing in the users column opens a user-selection
''' dialog, while Escape or either button closes the form.
''' </summary>
Public Class frmConfigVchAudit

    Private Sub KpBackScreen1_Load(sender As System.Object, e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub frmConfigVchAudit_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmConfigVchAudit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Hands the background control a reference to this form before its parts are styled below.
        KpBackScreen1.frm = Me
        ' Height leaves 112 pixels of the screen unused, and Top is set to 22 below, so a
        ' 900-pixel screen gives a 788-pixel form starting 22 pixels down.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Voucher Audit"

        ' Names appear in the list in the order added, so inserting one here shifts the position
        ' of every later entry.
        KpListVchType.ListBox1.Items.Add("Purchase")
        KpListVchType.ListBox1.Items.Add("Sales Return")
        KpListVchType.ListBox1.Items.Add("Material Received from Party")
        KpListVchType.ListBox1.Items.Add("Stock Transfer")
        KpListVchType.ListBox1.Items.Add("Production Voucher")
        KpListVchType.ListBox1.Items.Add("Un-Assemble Voucher")
        KpListVchType.ListBox1.Items.Add("Stock Journal")
        KpListVchType.ListBox1.Items.Add("Sales")
        KpListVchType.ListBox1.Items.Add("Purchase Return")
        KpListVchType.ListBox1.Items.Add("Material Issue to Party")
        KpListVchType.ListBox1.Items.Add("Sales Orders")
        KpListVchType.ListBox1.Items.Add("Purchase Orders")
        KpListVchType.ListBox1.Items.Add("Receipt")
        KpListVchType.ListBox1.Items.Add("Contra")
        KpListVchType.ListBox1.Items.Add("Journal")
        KpListVchType.ListBox1.Items.Add("GP Ratio")
        KpListVchType.ListBox1.Items.Add("Debit Note (W/o Qty.)")
        KpListVchType.ListBox1.Items.Add("Credit Note (W/o Qty.)")
        KpListVchType.ListBox1.Items.Add("Payment")

        KpListVchType.ListBox1.Items.Add("Sales Quotations")
        KpListVchType.ListBox1.Items.Add("Purchase Quotations")
        KpListVchType.ListBox1.Items.Add("Gate Pass IN")
        KpListVchType.ListBox1.Items.Add("Gate Pass Out")
        KpListVchType.ListBox1.Items.Add("Quality Check Material In")
        KpListVchType.ListBox1.Items.Add("Purchase Requisition")
        KpListVchType.ListBox1.Items.Add("Work Order")
        KpListVchType.ListBox1.Items.Add("Quality Check Material Out")
        KpListVchType.ListBox1.Items.Add("Indent")
        KpListVchType.ListBox1.Items.Add("Packing List")
        KpListVchType.ListBox1.Items.Add("Pysical Stock Verification")


        ' Rows are created up front, so the grid always offers exactly 100 editable rows and never
        ' grows on its own.
        KpGridV1.Grid.ColumnCount = 3
        KpGridV1.Grid.RowCount = 100
        KpGridV1.Grid.Columns(0).Name = "Voucher Type"
        KpGridV1.Grid.Columns(0).Width = 220
        KpGridV1.Grid.Columns(1).Name = "Voucher Series"
        KpGridV1.Grid.Columns(1).Width = 240
        KpGridV1.Grid.Columns(2).Name = "Users who can Audit"
        KpGridV1.Grid.Columns(2).Width = 280

        ' Header text is the 1-based row number, so row index 0 shows "1" and index 99 shows
        ' "100".
        For Each row As DataGridViewRow In KpGridV1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub

    Private Sub KpGridV1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub KpGridV1_RowColKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (9) and Enter (13) fall through with no action so moving between cells never opens
        ' the dialog; any other key is handled below.
        If (Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13) Then

        Else
            ' Only the third column, the users who can audit, opens the selection dialog; keys in
            ' the first two columns do nothing here.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = 2 Then
                frmSelectUser.ShowDialog(Me)
                ' Disposing the default instance after the modal dialog closes makes the next
                ' access create a fresh form.
                frmSelectUser.Dispose()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Both buttons only close the form and write nothing back from the grid.
        Me.Close()
    End Sub
End Class
