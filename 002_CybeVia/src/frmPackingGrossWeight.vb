''' <summary>
''' Edits the packing gross-weight settings, which are kept as list positions in
''' ConfVoucherSeries.udtPackGrossWeightDet. Load fills three pick lists and selects the stored
''' positions. Save, by button or F2, writes the chosen positions back and closes. Escape or the
''' close label closes without saving.
''' </summary>
Public Class frmPackingGrossWeight
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmPackingGrossWeight_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The save handler is reused here with the key event arguments, so F2 also closes the
        ' form.
        If e.KeyCode = Keys.F2 Then Call cmdSave_Click(sender, e)
    End Sub

    Private Sub frmPackingGrossWeight_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Main is always position 0, and Alt and Sub are added only when enabled. With only
        ' SubUnit on, position 1 means "Sub", not "Alt".
        txtPackMaterialUnit.ListBox1.Items.Add("Main")
        If ConfInventoryVij.AltUnit = True Then txtPackMaterialUnit.ListBox1.Items.Add("Alt")
        If ConfInventoryVij.SubUnit = True Then txtPackMaterialUnit.ListBox1.Items.Add("Sub")

        txtPackQtyUnit.ListBox1.Items.Add("Main")
        If ConfInventoryVij.AltUnit = True Then txtPackQtyUnit.ListBox1.Items.Add("Alt")
        If ConfInventoryVij.SubUnit = True Then txtPackQtyUnit.ListBox1.Items.Add("Sub")

        txtGrossOperator.ListBox1.Items.Add("+")
        txtGrossOperator.ListBox1.Items.Add("-")

        ' A stored position past the end of the list falls back to Main. For example, 2 becomes 0
        ' when only Main and Alt exist.
        If ConfVoucherSeries.udtPackGrossWeightDet.PackMaterialUnit < txtPackMaterialUnit.ListBox1.Items.Count Then
            txtPackMaterialUnit.ListBox1.SelectedIndex = ConfVoucherSeries.udtPackGrossWeightDet.PackMaterialUnit
        Else
            txtPackMaterialUnit.ListBox1.SelectedIndex = 0
        End If
        txtPackMaterialUnit.TextBox1.Text = txtPackMaterialUnit.ListBox1.Text

        If ConfVoucherSeries.udtPackGrossWeightDet.PackQtyUnit < txtPackQtyUnit.ListBox1.Items.Count Then
            txtPackQtyUnit.ListBox1.SelectedIndex = ConfVoucherSeries.udtPackGrossWeightDet.PackQtyUnit
        Else
            txtPackQtyUnit.ListBox1.SelectedIndex = 0
        End If
        txtPackQtyUnit.TextBox1.Text = txtPackQtyUnit.ListBox1.Text

        ' Position 0 is "+" and position 1 is "-".
        txtGrossOperator.ListBox1.SelectedIndex = ConfVoucherSeries.udtPackGrossWeightDet.GrossOperator
        txtGrossOperator.TextBox1.Text = txtGrossOperator.ListBox1.Text
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Positions are saved, not unit names, so their meaning follows the list order built in
        ' Load.
        ConfVoucherSeries.udtPackGrossWeightDet.PackMaterialUnit = txtPackMaterialUnit.ListBox1.SelectedIndex
        ConfVoucherSeries.udtPackGrossWeightDet.PackQtyUnit = txtPackQtyUnit.ListBox1.SelectedIndex
        ConfVoucherSeries.udtPackGrossWeightDet.GrossOperator = txtGrossOperator.ListBox1.SelectedIndex

        Me.Close()
    End Sub
End Class
