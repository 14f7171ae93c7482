' Click handlers for the Up and Down buttons on tabs 3 and 4 move the form between choosing an
' item and working with the batch grid or price fields. Each Up/Down pair hides the clicked button
' and shows its partner, so one of the two is visible at a time. On tab 3, Down enables the grid,
' loads it through Grid_BatchLoad_Tab3, then locks the item list and date; Up reverses this.
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    Private Sub cmdTab3Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab3Up.Click
        GridBatch.Enabled = False
        LstItemName3.Enabled = True
        txtDate3.Enabled = True
        cmdTab3Down.Visible = True
        cmdTab3Up.Visible = False
        LstItemName3.Focus()

        ' Emptying the grid clears the rows from the earlier load while it is disabled; the next
        ' Down click refills it.
        GridBatch.Grid.RowCount = 0
    End Sub

    Private Sub cmdTab3Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab3Down.Click
        GridBatch.Enabled = True
        Grid_BatchLoad_Tab3()
        LstItemName3.Enabled = False
        txtDate3.Enabled = False
        cmdTab3Up.Visible = True
        cmdTab3Down.Visible = False
    End Sub

    Private Sub cmdTab4Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab4Up.Click
        ' When barcodes are maintained, the item is entered as a UBC/batch value and the parameter
        ' fields stay disabled; otherwise the item list is shown and those fields are enabled.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
            Label16.Text = "Enter UBC/Batch"
            Label10.Visible = True
            LstItemName4.Visible = False
            txtUBCBatchNo.Visible = True
            txtUBCBatchNo.Enabled = True
            txtApplyOn1.Enabled = False
            txtPara5Predine1.Enabled = False
            txtPara5Predine2.Enabled = False
            txtPara5Predine3.Enabled = False
            txtPara5Predine4.Enabled = False
            txtPara5Predine5.Enabled = False
            txtPara5Open1.Enabled = False
            txtPara5Open2.Enabled = False
            txtPara5Open3.Enabled = False
            txtPara5Open4.Enabled = False
            txtPara5Open5.Enabled = False
        Else
            Label16.Text = "Select Item Name"
            Label10.Visible = False
            LstItemName4.Visible = True
            txtUBCBatchNo.Visible = False
            LstItemName4.Enabled = True
            txtApplyOn1.Enabled = True
            txtPara5Predine1.Enabled = True
            txtPara5Predine2.Enabled = True
            txtPara5Predine3.Enabled = True
            txtPara5Predine4.Enabled = True
            txtPara5Predine5.Enabled = True
            txtPara5Open1.Enabled = True
            txtPara5Open2.Enabled = True
            txtPara5Open3.Enabled = True
            txtPara5Open4.Enabled = True
            txtPara5Open5.Enabled = True
        End If
        cmdTab4Down.Visible = True
        txtDate4.Enabled = True
        txtTab5MRP.Enabled = True
        txtTab5SalePrice.Enabled = True
        txtTab5SalePrice2.Enabled = True
        txtTab5SalePrice3.Enabled = True
        txtTab5Discount.Enabled = True
        txtTab5Markup.Enabled = True
        cmdTab4Up.Visible = False
        ' Focus goes to whichever input the barcode setting made visible.
        If LstItemName4.Visible = True Then
            LstItemName4.Focus()
        Else
            txtUBCBatchNo.Focus()
        End If
    End Sub

End Class
