''' <summary>
''' Edits the open job card setting that decides how first-stage raw material is allocated, and
''' which voucher series is used for it. The choice is either stock transfer or, when the internal
''' challan system is enabled, internal challan issue. On load, the choice list is filled and
''' preselected from ConfVoucherSeries.udtConfigVchOpenJobCardDet, and the series box is pointed at
''' the matching series type. Changing the choice repoints and empties the series box. Saving checks
''' that both fields are filled, writes the selected index and series code back into that shared
''' configuration, and closes the form.
''' </summary>
Public Class FrmOpnJobCardVch

    Private Sub FrmOpnJobCardVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstAllocationFirstStageRawMaterial.ListBox1.Items.Add("Stock Transfer")
        If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem Then lstAllocationFirstStageRawMaterial.ListBox1.Items.Add("Internal Challan Issue")
        lstAllocationFirstStageRawMaterial.ListBox1.SelectedIndex = 0
        lstAllocationFirstStageRawMaterial.TextBox1.Text = "Stock Transfer"

        ' The stored index is applied only if it fits the list. For example, a saved 1 with
        ' challans disabled leaves just one item, so the default Stock Transfer stays selected.
        If ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial < lstAllocationFirstStageRawMaterial.ListBox1.Items.Count Then
            lstAllocationFirstStageRawMaterial.ListBox1.SelectedIndex = ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial
        End If
        lstAllocationFirstStageRawMaterial.TextBox1.Text = lstAllocationFirstStageRawMaterial.ListBox1.Text

        txtShortedSeries.ListLoadType = ListLoadType.Series
        If lstAllocationFirstStageRawMaterial.TextBox1.Text = "Stock Transfer" Then
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        Else
            txtShortedSeries.ListTextSeriesType = TextSeriesType.InternalChallanIssueSeries
        End If
        txtShortedSeries.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterialSeries)
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Len(Trim(lstAllocationFirstStageRawMaterial.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Voucher Type is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            lstAllocationFirstStageRawMaterial.Focus()
        ElseIf Len(Trim(txtShortedSeries.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Series is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtShortedSeries.Focus()
        Else
            ' The list position is stored rather than the text, so it only means the same thing
            ' while Load builds the items in this order.
            ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial = lstAllocationFirstStageRawMaterial.ListBox1.SelectedIndex
            If lstAllocationFirstStageRawMaterial.TextBox1.Text = "Stock Transfer" Then
                ' The series name is turned back into its code, with a different last argument for
                ' each voucher type. If neither text matches, the previous series code is kept.
                ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterialSeries = CInt(C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, 21, 5))
            End If
            If lstAllocationFirstStageRawMaterial.TextBox1.Text = "Internal Challan Issue" Then
                ConfVoucherSeries.udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterialSeries = CInt(C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, 21, 40))
            End If

            Me.Close()
        End If
    End Sub

    Private Sub lstAllocationFirstStageRawMaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllocationFirstStageRawMaterial.Load
    End Sub

    Private Sub lstAllocationFirstStageRawMaterial_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllocationFirstStageRawMaterial.Text_Change
        ' Clearing both the list and the text forces a series to be picked again from the newly
        ' chosen type, so a series of the other type is not left selected.
        txtShortedSeries.ListBox1.Items.Clear()
        txtShortedSeries.ListLoadType = ListLoadType.Series

        If lstAllocationFirstStageRawMaterial.TextBox1.Text = "Stock Transfer" Then
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
            txtShortedSeries.TextBox1.Text = ""
        Else
            txtShortedSeries.ListTextSeriesType = TextSeriesType.InternalChallanIssueSeries

            txtShortedSeries.TextBox1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving, leaving the configuration untouched.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
End Class
