' Enables and shows the selling-price inputs on the item group form, based on the calculation-type
' text and a "Y" in txtSPCalConfig. Each calculation type maps to a price-field count from 1 to 3.
' For five of the types the count comes from a section of GlobalConstant.ConfInventoryVij, and
' Item Based is fixed at 1. The count decides how many of Label33, Label19 and Label37 are
' enabled. txtProfitBasis decides whether that many formula boxes or that many value boxes are
' shown, with every other box hidden. A separate focus handler raises the profit-basis control in
' the z-order, and all state lives in the controls' Enabled and Visible properties.
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Handles clause ties this routine only to txtcalType's Text_Change, so a later edit to
    ''' txtProfitBasis or txtSPCalConfig does not rerun it by itself. If no branch matches, nothing
    ''' is touched and the controls keep their earlier Enabled and Visible state. That happens when
    ''' txtSPCalConfig is not exactly "Y", when the type text is none of the six listed, or when a
    ''' configured count is outside 1 to 3.
    ''' </summary>
    Private Sub txtcalType_Text_Change(sender As Object, e As System.EventArgs) Handles txtcalType.Text_Change
        ' Item Based ignores the inventory configuration and always lays out like a count of one.
        ' VB's And evaluates both comparisons here, which only reads two text values.
        If txtcalType.TextBox1.Text = "Item Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Label33 is enabled in every matched branch. Label19 joins it for a count of two or
            ' more, and Label37 only for three.
            Label33.Enabled = True
            Label19.Enabled = False
            Label37.Enabled = False
            ' The "Formula" test picks which family of boxes appears, and no branch shows a
            ' formula box and a value box together. An empty or unrecognised profit basis
            ' therefore lands in the value-box branch.
            If txtProfitBasis.TextBox1.Text = "Formula" Then
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False
                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            Else
                ' Outside Formula mode, txtValues is the single visible input, paired with the one
                ' enabled label.
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False
                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            End If
        ElseIf txtcalType.TextBox1.Text = "Serial No Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Serial No Based takes its count from udtInvSerialNoDet.NumberofPriceFld, and a count
            ' of 1 gives the same layout as Item Based. With a count of 1 and profit basis
            ' "Formula", only txtFormula shows, and txtValues, txtValues2, txtValues3, txtFormula1
            ' and txtFormula2 are hidden.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        ElseIf txtcalType.TextBox1.Text = "Parameter Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Parameter Based reads a member with the same name as the serial-number one, but from
            ' udtInvParameterDet. The two types can therefore give different layouts under the
            ' same configuration.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        ElseIf txtcalType.TextBox1.Text = "MRP Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' MRP Based reads NoofSalePriceFld, a member named differently from the count members
            ' of the other sections. Each branch must keep reading the member of its own section.
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        ElseIf txtcalType.TextBox1.Text = "Batch Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Batch Based takes its count from udtInvBatchDet.PriceFld. The three branches below
            ' repeat the serial-number layouts exactly.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        ElseIf txtcalType.TextBox1.Text = "Bundle Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Bundle Based uses udtInvBundleDet.BundlePriceFld. Each type carries its own copy of
            ' the three-way layout. Changing what a count shows means repeating the change in all
            ' five configurable branches and in the Item Based branch.
            If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True
                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On focus, BringToFront moves txtProfitBasis to the top of its container's z-order. It is
    ''' then drawn above any sibling controls it overlaps. This changes neither the layout logic
    ''' above nor any field values.
    ''' </summary>
    Private Sub txtProfitBasis_GotFocus(sender As Object, e As System.EventArgs) Handles txtProfitBasis.GotFocus
        txtProfitBasis.BringToFront()
    End Sub
End Class
