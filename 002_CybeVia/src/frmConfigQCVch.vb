''' <summary>
''' Edits the quality-check settings held in NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet
''' for four groups of material (shorted, rejected, rework and accepted). Each group has an action,
''' a location and a voucher series, and there is also a yes/no remark flag. The Load handler fills
''' each action list according to VoucherType and the purchase-challan option, and turns stored
''' numeric codes and master codes into display text. It then shows or hides the location and series
''' pickers to fit each action, and the Text_Change handlers repeat that show/hide when the user
''' picks another action. Save maps the chosen texts back to codes, writes them into the same shared
''' structure and closes the form. VoucherType must be set before the form loads, because every list
''' and every fallback depends on it.
''' </summary>
Public Class frmConfigQCVch
    ''' <summary>
    ''' Voucher type the settings are edited for, compared with GlobalConstant.VchType values. Only
    ''' the Load handler reads it, so changing it after the form has loaded changes nothing on
    ''' screen or in what Save writes.
    ''' </summary>
    Public VoucherType As Long
    ''' <summary>
    ''' Builds the screen in a fixed order: first the action lists, then the stored action for each
    ''' group, then the location and series text, then visibility based on the action now showing.
    ''' The visibility blocks test TextBox1.Text, so they must run after the stored action has been
    ''' applied; moved earlier, they would lay the screen out as if every group were 'No Action'.
    ''' </summary>
    Private Sub frmConfigQCVch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Rejected Material Load List 
        txtRejectedAction.ListBox1.Items.Add("No Action")
        ' Purchase vouchers get the two delivery-note actions only when purchase challans are
        ' enabled. The three finished-goods receipt types get the reverse-stock action instead,
        ' and every other type keeps only the first two items.
        txtRejectedAction.ListBox1.Items.Add("Stock Transfer To Rejection Location")
        If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
            If ConfInventoryVij.EnablePurcChallan Then
                txtRejectedAction.ListBox1.Items.Add("Delivery Note (Challan Reversal)")
                txtRejectedAction.ListBox1.Items.Add("Delivery Note (Purchase Return Challan)")
            End If
        ElseIf VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource Or VoucherType = GlobalConstant.VchType.FinishedProductionPkt Or VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsInHouse Then
            txtRejectedAction.ListBox1.Items.Add("Reverse Stock to Source Location")
        End If
        ' Both the list and its text box are set. Later checks and Save read the action from
        ' TextBox1.Text, while location and series are read back from ListBox1.Text, so the two
        ' must always be set together.
        txtRejectedAction.ListBox1.Text = "No Action"
        txtRejectedAction.TextBox1.Text = "No Action"

        'Shorted Material Load List

        txtShortedAction.ListBox1.Items.Add("No Action")
        ' Follows the same rules as the rejected list, except that the transfer item reads 'Other
        ' Location' instead of 'Rejection Location'. These exact strings, including their
        ' capitals, are what the later comparisons and Save match against.
        txtShortedAction.ListBox1.Items.Add("Stock Transfer To Other Location")
        If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
            If ConfInventoryVij.EnablePurcChallan Then
                txtShortedAction.ListBox1.Items.Add("Delivery Note (Challan Reversal)")
                txtShortedAction.ListBox1.Items.Add("Delivery Note (Purchase Return Challan)")
            End If
        ElseIf VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource Or VoucherType = GlobalConstant.VchType.FinishedProductionPkt Or VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsInHouse Then
            txtShortedAction.ListBox1.Items.Add("Reverse Stock to Source Location")
        End If
        txtShortedAction.ListBox1.Text = "No Action"
        txtShortedAction.TextBox1.Text = "No Action"

        'ReWork Action Load List
        txtReWorkAction.ListBox1.Items.Add("No Action")
        ' Rework and accepted lists hold the same three items for every voucher type; whether
        ' those groups are shown at all is decided further down. Their transfer item uses a
        ' lower-case 'to', unlike the shorted list, and every comparison repeats that exact
        ' spelling.
        txtReWorkAction.ListBox1.Items.Add("Stock Transfer to Other Location")
        txtReWorkAction.ListBox1.Items.Add("Reverse Stock to Source Location")
        txtReWorkAction.ListBox1.Text = "No Action"
        txtReWorkAction.TextBox1.Text = "No Action"

        'AcceptMaterial Action Load List
        txtAcceptMaterialAction.ListBox1.Items.Add("No Action")
        txtAcceptMaterialAction.ListBox1.Items.Add("Stock Transfer to Other Location")
        txtAcceptMaterialAction.ListBox1.Items.Add("Reverse Stock to Source Location")
        txtAcceptMaterialAction.ListBox1.Text = "No Action"
        txtAcceptMaterialAction.TextBox1.Text = "No Action"


        'ActionForShorted Data Display
        If NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 0 Then
            txtShortedAction.ListBox1.Text = "No Action"
            txtShortedAction.TextBox1.Text = "No Action"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 1 Then
            txtShortedAction.ListBox1.Text = "Stock Transfer To Other Location"
            txtShortedAction.TextBox1.Text = "Stock Transfer To Other Location"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 2 Then
            ' Code 2 is shown only on a purchase voucher with challans enabled. For example, a
            ' stored 2 on a finished-goods receipt shows 'No Action'; saving then writes
            ' ActionForShorted = 0 and SeriesForShorted = 0, so the stored choice is replaced for
            ' that context.
            If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
                If ConfInventoryVij.EnablePurcChallan Then
                    txtShortedAction.ListBox1.Text = "Delivery Note (Challan Reversal)"
                    txtShortedAction.TextBox1.Text = "Delivery Note (Challan Reversal)"
                Else
                    txtShortedAction.ListBox1.Text = "No Action"
                    txtShortedAction.TextBox1.Text = "No Action"
                End If
            Else
                txtShortedAction.ListBox1.Text = "No Action"
                txtShortedAction.TextBox1.Text = "No Action"
            End If
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 3 Then
            ' Code 3 follows the same test as code 2: it needs a purchase voucher and the challan
            ' option, or the display falls back to 'No Action'.
            If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
                If ConfInventoryVij.EnablePurcChallan Then
                    txtShortedAction.ListBox1.Text = "Delivery Note (Purchase Return Challan)"
                    txtShortedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)"
                Else
                    txtShortedAction.ListBox1.Text = "No Action"
                    txtShortedAction.TextBox1.Text = "No Action"
                End If
            Else
                txtShortedAction.ListBox1.Text = "No Action"
                txtShortedAction.TextBox1.Text = "No Action"
            End If
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 4 Then
            ' Code 4 is accepted only for the three finished-goods receipt types, the same ones
            ' whose list received the reverse-stock item above.
            If VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource Or VoucherType = GlobalConstant.VchType.FinishedProductionPkt Or VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsInHouse Then
                txtShortedAction.ListBox1.Text = "Reverse Stock to Source Location"
                txtShortedAction.TextBox1.Text = "Reverse Stock to Source Location"
            Else
                txtShortedAction.ListBox1.Text = "No Action"
                txtShortedAction.TextBox1.Text = "No Action"
            End If
        End If

        'MCForShorted Data Display

        txtShortedMC.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForShorted)
        txtShortedMC.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForShorted)

        'SeriesForShorted Data Display
        txtShortedSeries.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted)
        txtShortedSeries.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted)
        ' ListLoadType and ListTextSeriesType decide which series the picker offers. Transfer and
        ' reverse actions use stock-transfer series and delivery notes use material-issue-to-party
        ' series, which matches the voucher type that Save passes to MasterName2Code for each
        ' action.
        txtShortedSeries.ListLoadType = ListLoadType.Series
        ' Repeats the rules of txtShortedAction_Text_Change for the stored action, so both copies
        ' must change together. 'No Action' hides both pickers and transfer shows both. Reverse
        ' and delivery-note actions show only the series. Label5 follows the series picker and
        ' Label3 follows the location picker.
        If txtShortedAction.TextBox1.Text = "No Action" Then
            txtShortedSeries.Visible = False
            Label3.Enabled = False
            Label5.Enabled = False
            txtShortedMC.Visible = False
        ElseIf txtShortedAction.TextBox1.Text = "Stock Transfer To Other Location" Then
            txtShortedSeries.Visible = True
            Label3.Enabled = True
            Label5.Enabled = True
            txtShortedMC.Visible = True
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtShortedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtShortedSeries.Visible = True
            Label3.Enabled = False
            Label5.Enabled = True
            txtShortedMC.Visible = False
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtShortedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Or txtShortedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            txtShortedSeries.Visible = True
            Label5.Enabled = True
            Label3.Enabled = False
            txtShortedMC.Visible = False
            txtShortedSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        End If


        'Action For Rejected Material
        If NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 0 Then
            txtRejectedAction.ListBox1.Text = "No Action"
            txtRejectedAction.TextBox1.Text = "No Action"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 1 Then
            txtRejectedAction.ListBox1.Text = "Stock Transfer To Rejection Location"
            txtRejectedAction.TextBox1.Text = "Stock Transfer To Rejection Location"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 2 Then
            If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
                If ConfInventoryVij.EnablePurcChallan Then
                    txtRejectedAction.ListBox1.Text = "Delivery Note (Challan Reversal)"
                    txtRejectedAction.TextBox1.Text = "Delivery Note (Challan Reversal)"
                Else
                    txtRejectedAction.ListBox1.Text = "No Action"
                    txtRejectedAction.TextBox1.Text = "No Action"
                End If
            Else
                txtRejectedAction.ListBox1.Text = "No Action"
                txtRejectedAction.TextBox1.Text = "No Action"
            End If
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 3 Then
            If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
                If ConfInventoryVij.EnablePurcChallan Then
                    txtRejectedAction.ListBox1.Text = "Delivery Note (Purchase Return Challan)"
                    txtRejectedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)"
                Else
                    txtRejectedAction.ListBox1.Text = "No Action"
                    txtRejectedAction.TextBox1.Text = "No Action"
                End If
            Else
                txtRejectedAction.ListBox1.Text = "No Action"
                txtRejectedAction.TextBox1.Text = "No Action"
            End If
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 4 Then
            If VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource Or VoucherType = GlobalConstant.VchType.FinishedProductionPkt Or VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsInHouse Then
                txtRejectedAction.ListBox1.Text = "Reverse Stock to Source Location"
                txtRejectedAction.TextBox1.Text = "Reverse Stock to Source Location"
            Else
                txtRejectedAction.ListBox1.Text = "No Action"
                txtRejectedAction.TextBox1.Text = "No Action"
            End If
        End If

        ' The location text is filled even when the action hides the picker, so a stored location
        ' survives a load and save unchanged.
        txtRejectedMC.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForRejected)
        txtRejectedMC.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForRejected)

        'SeriesForRejected Data Display
        txtRejectedSeries.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected)
        txtRejectedSeries.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected)
        txtRejectedSeries.ListLoadType = ListLoadType.Series
        ' Label1 follows the series picker and Label2 follows the location picker. Only the
        ' transfer action needs a location; every action except 'No Action' needs a series.
        If txtRejectedAction.TextBox1.Text = "No Action" Then
            txtRejectedSeries.Visible = False
            Label1.Enabled = False
            Label2.Enabled = False
            txtRejectedMC.Visible = False
        ElseIf txtRejectedAction.TextBox1.Text = "Stock Transfer To Rejection Location" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = True
            txtRejectedMC.Visible = True
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtRejectedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = False
            txtRejectedMC.Visible = False
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtRejectedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Or txtRejectedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = False
            txtRejectedMC.Visible = False
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        End If

        'ActionForReWork Details Display
        If NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 0 Then
            txtReWorkAction.ListBox1.Text = "No Action"
            txtReWorkAction.TextBox1.Text = "No Action"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 1 Then
            txtReWorkAction.ListBox1.Text = "Stock Transfer to Other Location"
            txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 2 Then
            txtReWorkAction.ListBox1.Text = "Reverse Stock to Source Location"
            txtReWorkAction.TextBox1.Text = "Reverse Stock to Source Location"
        End If

        'MCForReWork Data Display
        txtReWorkMC.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForReWork)
        txtReWorkMC.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForReWork)

        'SeriesForReWork Data Display
        txtReWorkSeries.ListLoadType = ListLoadType.Series
        txtReWorkSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries

        txtReWorkSeries.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForReWork)
        txtReWorkSeries.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForReWork)

        'ActionForReWork Option Enable/Disable
        If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
            Label9.Visible = False
            Label8.Visible = False
            txtReWorkAction.Visible = False
            txtReWorkMC.Visible = False
            txtReWorkAction.ListBox1.Text = "No Action"
            txtReWorkAction.TextBox1.Text = "No Action"
            Label13.Visible = False
            txtReWorkSeries.Visible = False
        Else
            Label9.Visible = True
            txtReWorkAction.Visible = True
            Label13.Visible = True
            txtReWorkSeries.Visible = True
        End If

        'Property For ReWork Action
        If txtReWorkAction.TextBox1.Text = "No Action" Then
            Label8.Enabled = False
            txtReWorkMC.Visible = False
            Label13.Enabled = False
            txtReWorkSeries.Visible = False
        ElseIf txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            txtReWorkMC.Visible = True
            Label8.Enabled = True
            Label13.Enabled = True
            txtReWorkSeries.Visible = True
        ElseIf txtReWorkAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtReWorkMC.Visible = False
            Label8.Enabled = False
            Label13.Enabled = True
            txtReWorkSeries.Visible = True
        End If

        'ActionForAcceptedMaterial Details Display
        If NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 0 Then
            txtAcceptMaterialAction.ListBox1.Text = "No Action"
            txtAcceptMaterialAction.TextBox1.Text = "No Action"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 1 Then
            txtAcceptMaterialAction.ListBox1.Text = "Stock Transfer to Other Location"
            txtAcceptMaterialAction.TextBox1.Text = "Stock Transfer to Other Location"
        ElseIf NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 2 Then
            txtAcceptMaterialAction.ListBox1.Text = "Reverse Stock to Source Location"
            txtAcceptMaterialAction.TextBox1.Text = "Reverse Stock to Source Location"
        End If

        'MCForAcceptedMaterial Data Display
        txtAcceptedMC.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForAcceptedMaterial)
        txtAcceptedMC.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForAcceptedMaterial)

        'SeriesForAcceptedMaterial Data Display
        txtAcceptedSeries.ListLoadType = ListLoadType.Series
        txtAcceptedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        txtAcceptedSeries.ListBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForAcceptedMaterial)
        txtAcceptedSeries.TextBox1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForAcceptedMaterial)

        'ActionForAcceptedMaterial Option Enable/Disable

        If VoucherType = GlobalConstant.VchType.PurchaseInvoice Or VoucherType = GlobalConstant.VchType.PurchaseRaw Then
            Label11.Visible = False
            Label10.Visible = False
            txtAcceptMaterialAction.Visible = False
            txtAcceptedMC.Visible = False
            txtAcceptMaterialAction.ListBox1.Text = "No Action"
            txtAcceptMaterialAction.TextBox1.Text = "No Action"
            Label14.Visible = False
            txtAcceptedSeries.Visible = False
        ElseIf VoucherType = GlobalConstant.VchType.FinishedProductionPkt Or VoucherType = GlobalConstant.VchType.JobReceiveFinishedGoodsInHouse Then
            Label11.Visible = True
            txtAcceptMaterialAction.Visible = True
            Label14.Visible = True
            txtAcceptedSeries.Visible = True
        Else
            Label11.Visible = False
            Label10.Visible = False
            txtAcceptMaterialAction.Visible = False
            txtAcceptedMC.Visible = False
            txtAcceptMaterialAction.ListBox1.Text = "No Action"
            txtAcceptMaterialAction.TextBox1.Text = "No Action"
            Label14.Visible = False
            txtAcceptedSeries.Visible = False
        End If

        'Property For ActionForAcceptedMaterial
        If txtAcceptMaterialAction.TextBox1.Text = "No Action" Then
            Label10.Enabled = False
            txtAcceptedMC.Visible = False
            Label14.Enabled = False
            txtAcceptedSeries.Visible = False
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            txtAcceptedMC.Visible = True
            Label10.Enabled = True
            Label14.Enabled = True
            txtAcceptedSeries.Visible = True
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtAcceptedMC.Visible = False
            Label10.Enabled = False
            Label14.Enabled = True
            txtAcceptedSeries.Visible = True
        End If


        'EnableQCRemark Data Display

        txtEnableShotageRemark.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.EnableQCRemark)

    End Sub
    ''' <summary>
    ''' Re-applies the rejected group's visibility whenever the user picks another action. A picker
    ''' that is hidden keeps its text, and Save still reads the location from it.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRejectedAction.Text_Change
        txtRejectedSeries.ListLoadType = ListLoadType.Series
        If txtRejectedAction.TextBox1.Text = "No Action" Then
            txtRejectedSeries.Visible = False
            Label1.Enabled = False
            Label2.Enabled = False
            txtRejectedMC.Visible = False
        ElseIf txtRejectedAction.TextBox1.Text = "Stock Transfer To Rejection Location" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = True
            txtRejectedMC.Visible = True
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtRejectedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = False
            txtRejectedMC.Visible = False
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtRejectedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Or txtRejectedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            txtRejectedSeries.Visible = True
            Label1.Enabled = True
            Label2.Enabled = False
            txtRejectedMC.Visible = False
            txtRejectedSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the shorted group's visibility after a new action is picked; the rules must match
    ''' the copy in the Load handler.
    ''' </summary>
    Private Sub txtShortedAction_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortedAction.Text_Change
        txtShortedSeries.ListLoadType = ListLoadType.Series
        If txtShortedAction.TextBox1.Text = "No Action" Then
            txtShortedSeries.Visible = False
            Label3.Enabled = False
            Label5.Enabled = False
            txtShortedMC.Visible = False
        ElseIf txtShortedAction.TextBox1.Text = "Stock Transfer To Other Location" Then
            txtShortedSeries.Visible = True
            Label3.Enabled = True
            Label5.Enabled = True
            txtShortedMC.Visible = True
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtShortedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtShortedSeries.Visible = True
            Label3.Enabled = False
            Label5.Enabled = True
            txtShortedMC.Visible = False
            txtShortedSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf txtShortedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Or txtShortedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            txtShortedSeries.Visible = True
            Label5.Enabled = True
            Label3.Enabled = False
            txtShortedMC.Visible = False
            txtShortedSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing anything; only cmdSave_Click changes the shared settings.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving. Alt+S or F2 runs the same save path as the button, including
    ''' the all-'No Action' prompt.
    ''' </summary>
    Private Sub frmConfigQCVch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Windows.Forms.Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Asks for confirmation when every visible group is 'No Action'. It then writes each group's
    ''' action code, location code and series code into the shared QC settings and closes. If the
    ''' user declines, nothing is written and the settings stay as they were.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim AllNoAction As Boolean = False

        ' Rejected and shorted always count. Rework and accepted count only while visible, and a
        ' choice other than 'No Action' in either clears the flag. Hidden groups were forced to
        ' 'No Action' in Load, so they cannot clear it.
        If txtRejectedAction.TextBox1.Text = "No Action" And txtShortedAction.TextBox1.Text = "No Action" Then
            AllNoAction = True
            If txtReWorkAction.Visible = True Then
                If txtReWorkAction.TextBox1.Text = "No Action" Then
                    AllNoAction = True
                Else
                    AllNoAction = False
                End If
            End If

            If txtAcceptMaterialAction.Visible = True Then
                If txtAcceptMaterialAction.TextBox1.Text <> "No Action" Then
                    AllNoAction = False
                End If
            End If
        Else
            AllNoAction = False
        End If

        If AllNoAction Then
            ' YesNoClick is cleared before the dialog, so closing it without a choice leaves 0.
            ' Both 0 and 27 cancel the save: focus returns to the shorted action and nothing is
            ' stored.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Warning"
            frmMsgYesNo.lblMsg.Text = "You have selected 'No Action' for all options. Do you want to Continue?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after ShowDialog makes the next use of frmMsgYesNo
            ' create a fresh form.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                txtShortedAction.Focus()
                Exit Sub
            End If
        End If
        'ActionForRejected Option
        If txtRejectedAction.TextBox1.Text = "No Action" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 0
        ElseIf txtRejectedAction.TextBox1.Text = "Stock Transfer To Rejection Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 1
        ElseIf txtRejectedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 2
        ElseIf txtRejectedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 3
        ElseIf txtRejectedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForRejected = 4
        End If

        'MCCcode For Rejected Material
        NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForRejected = C_MS.MasterName2Code(txtRejectedMC.ListBox1.Text, GlobalConstant.MasterType.MaterialCenter, 0)

        'SeriesCode For Rejected Material
        If txtRejectedAction.TextBox1.Text = "No Action" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected = 0
        If txtRejectedAction.TextBox1.Text = "Reverse Stock to Source Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected = C_MS.MasterName2Code(txtRejectedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)
        If txtRejectedAction.TextBox1.Text = "Stock Transfer To Rejection Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected = C_MS.MasterName2Code(txtRejectedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)

        If txtRejectedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected = C_MS.MasterName2Code(txtRejectedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.MaterialIssueToParty)
        If txtRejectedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForRejected = C_MS.MasterName2Code(txtRejectedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.MaterialIssueToParty)

        'ActionForShorted Option
        If txtShortedAction.TextBox1.Text = "No Action" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 0
        ElseIf txtShortedAction.TextBox1.Text = "Stock Transfer To Other Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 1
        ElseIf txtShortedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 2
        ElseIf txtShortedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 3
        ElseIf txtShortedAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForShorted = 4
        End If

        'MCCode For Shorted Material
        NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForShorted = C_MS.MasterName2Code(txtShortedMC.ListBox1.Text, GlobalConstant.MasterType.MaterialCenter, 0)

        'SeriesCode for Shorted Material
        If txtShortedAction.TextBox1.Text = "No Action" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted = 0
        ' Follows the same series rules as the rejected group; the voucher type passed must match
        ' the series type the picker was loaded with in the Load handler and the Text_Change
        ' handler.
        If txtShortedAction.TextBox1.Text = "Reverse Stock to Source Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted = C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)
        If txtShortedAction.TextBox1.Text = "Stock Transfer To Other Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted = C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)
        If txtShortedAction.TextBox1.Text = "Delivery Note (Challan Reversal)" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted = C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.MaterialIssueToParty)
        If txtShortedAction.TextBox1.Text = "Delivery Note (Purchase Return Challan)" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForShorted = C_MS.MasterName2Code(txtShortedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.MaterialIssueToParty)


        'ActionForReWork Option
        If txtReWorkAction.TextBox1.Text = "No Action" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 0
        ElseIf txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 1
        ElseIf txtReWorkAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork = 2
        End If

        'MCCode For ReWork Option
        NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForReWork = C_MS.MasterName2Code(txtReWorkMC.ListBox1.Text, GlobalConstant.MasterType.MaterialCenter, 0)

        'SeriesCode for ReWork Option
        If txtReWorkAction.TextBox1.Text = "No Action" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForReWork = 0
        If txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForReWork = C_MS.MasterName2Code(txtReWorkSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)
        If txtReWorkAction.TextBox1.Text = "Reverse Stock to Source Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForReWork = C_MS.MasterName2Code(txtReWorkSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)

        'ActionForAcceptedMaterial Option
        If txtAcceptMaterialAction.TextBox1.Text = "No Action" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 0
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 1
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForAcceptedMaterial = 2
        End If
        'MCCode For AcceptedMaterialActionOption
        NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.MCForAcceptedMaterial = C_MS.MasterName2Code(txtAcceptedMC.ListBox1.Text, GlobalConstant.MasterType.MaterialCenter, 0)

        'SeriesCode for AcceptedMaterialAction
        If txtAcceptMaterialAction.TextBox1.Text = "No Action" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForAcceptedMaterial = 0
        If txtAcceptMaterialAction.TextBox1.Text = "Stock Transfer to Other Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForAcceptedMaterial = C_MS.MasterName2Code(txtAcceptedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)
        If txtAcceptMaterialAction.TextBox1.Text = "Reverse Stock to Source Location" Then NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.SeriesForAcceptedMaterial = C_MS.MasterName2Code(txtAcceptedSeries.ListBox1.Text, GlobalConstant.MasterType.Voucher_Series, GlobalConstant.VchType.JobReceiveFinishedGoodsOutSource)

        'EnableQCRemark Option
        NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.EnableQCRemark = MasterYesNo2TrueFalse(txtEnableShotageRemark.TextBox1.Text)

        ' Closing is the last step, so the shared structure is fully updated before control
        ' returns to the caller. This form writes no further than that structure.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Raises the control to the top of the z-order when its text gets focus, so no sibling control
    ''' covers it while it is in use.
    ''' </summary>
    Private Sub txtShortedAction_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortedAction.Text_GotFocus
        txtShortedAction.BringToFront()
    End Sub

    ''' <summary>
    ''' Same z-order raise as the shorted action, for the rejected action picker.
    ''' </summary>
    Private Sub txtRejectedAction_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRejectedAction.Text_GotFocus
        txtRejectedAction.BringToFront()
    End Sub

    Private Sub txtShortedMC_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortedMC.Text_GotFocus
        txtShortedMC.BringToFront()
    End Sub

    Private Sub txtShortedSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortedSeries.Text_GotFocus
        txtShortedSeries.BringToFront()
    End Sub

    Private Sub txtRejectedSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRejectedSeries.Text_GotFocus
        txtRejectedSeries.BringToFront()
    End Sub

    Private Sub KpListBox2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRejectedMC.Text_GotFocus
        txtRejectedMC.BringToFront()
    End Sub

    Private Sub txtReWorkAction_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReWorkAction.Text_GotFocus
        txtReWorkAction.BringToFront()
    End Sub

    Private Sub txtReWorkMC_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReWorkMC.Text_GotFocus
        txtReWorkMC.BringToFront()
    End Sub
    Private Sub txtReWorkSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReWorkSeries.Text_GotFocus
        txtReWorkSeries.BringToFront()
    End Sub

    Private Sub txtAcceptMaterialAction_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcceptMaterialAction.Text_GotFocus
        txtAcceptMaterialAction.BringToFront()
    End Sub

    Private Sub txtAcceptedMC_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcceptedMC.Text_GotFocus
        txtAcceptedMC.BringToFront()
    End Sub

    Private Sub txtAcceptedSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcceptedSeries.Text_GotFocus
        txtAcceptedSeries.BringToFront()
    End Sub

    Private Sub txtShortedMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShortedMC.Load
    End Sub

    Private Sub txtRejectedMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRejectedMC.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a location and Alt+M or Ctrl+M modifies the one shown. Both open frmMC and
    ''' take the resulting name from a shared global once the dialog returns.
    ''' </summary>
    Private Sub txtRejectedMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRejectedMC.Text_KeyDown

        If (e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt)) Then
            ' Users without the add permission get no dialog, and the key press is ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so a blank value afterwards means nothing
            ' was added and the picker is left alone.
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            ' Disposing the default instance makes the next access to frmMC create a new form, so
            ' flags such as Master_F3New do not carry over.
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the single new name and selected, so both ListBox1.Text,
            ' read by Save, and TextBox1.Text show it. Master_F3 is then cleared for the next
            ' caller.
            txtRejectedMC.ListBox1.Items.Clear()
            txtRejectedMC.ListBox1.Items.Add(Master_F3)
            txtRejectedMC.ListBox1.SelectedIndex = 0
            txtRejectedMC.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            ' Modify requires its own permission, checked separately from add.
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            ' Apostrophes in the name are doubled before the name-to-code lookup that gives frmMC
            ' the location to edit.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtRejectedMC.TextBox1.Text.Replace("'", "''"), GlobalConstant.MasterType.MaterialCenter, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            ' A non-empty Master_AltM after the dialog replaces the picker's list with that single
            ' name. The value is cleared once used, so a later handler does not pick it up again.
            If Master_AltM = "" Then Exit Sub
            txtRejectedMC.ListBox1.Items.Clear()
            txtRejectedMC.ListBox1.Items.Add(Master_AltM)
            txtRejectedMC.ListBox1.SelectedIndex = 0
            txtRejectedMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If


    End Sub

    ''' <summary>
    ''' Applies the same add and modify shortcuts as txtRejectedMC_Text_KeyDown to the shorted
    ''' location picker, using the same shared Master_F3 and Master_AltM globals.
    ''' </summary>
    Private Sub txtShortedMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShortedMC.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtShortedMC.ListBox1.Items.Clear()
            txtShortedMC.ListBox1.Items.Add(Master_F3)
            txtShortedMC.ListBox1.SelectedIndex = 0
            txtShortedMC.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtShortedMC.TextBox1.Text.Replace("'", "''"), GlobalConstant.MasterType.MaterialCenter, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtShortedMC.ListBox1.Items.Clear()
            txtShortedMC.ListBox1.Items.Add(Master_AltM)
            txtShortedMC.ListBox1.SelectedIndex = 0
            txtShortedMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the rework visibility rules from the Load handler when the action changes. The
    ''' location is shown only for transfers, and the series for any action other than 'No Action'.
    ''' </summary>
    Private Sub txtReWorkAction_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReWorkAction.Text_Change
        If txtReWorkAction.TextBox1.Text = "No Action" Then
            Label8.Enabled = False
            txtReWorkMC.Visible = False
            Label13.Enabled = False
            txtReWorkSeries.Visible = False
        ElseIf txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            txtReWorkMC.Visible = True
            Label8.Enabled = True
            Label13.Enabled = True
            txtReWorkSeries.Visible = True
        ElseIf txtReWorkAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtReWorkMC.Visible = False
            Label8.Enabled = False
            Label13.Enabled = True
            txtReWorkSeries.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rules as the rework handler to the accepted-material group; the copy in the
    ''' Load handler must stay in step with it.
    ''' </summary>
    Private Sub txtAcceptMaterialAction_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcceptMaterialAction.Text_Change
        If txtAcceptMaterialAction.TextBox1.Text = "No Action" Then
            Label10.Enabled = False
            txtAcceptedMC.Visible = False
            txtAcceptedSeries.Visible = False
            Label14.Enabled = False
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Stock Transfer to Other Location" Then
            txtAcceptedMC.Visible = True
            Label10.Enabled = True
            txtAcceptedSeries.Visible = True
            Label14.Enabled = True
        ElseIf txtAcceptMaterialAction.TextBox1.Text = "Reverse Stock to Source Location" Then
            txtAcceptedMC.Visible = False
            Label10.Enabled = False
            txtAcceptedSeries.Visible = True
            Label14.Enabled = True
        End If
    End Sub

    Private Sub txtReWorkMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReWorkMC.Load
    End Sub

    ''' <summary>
    ''' Applies the same add and modify shortcuts as txtRejectedMC_Text_KeyDown to the rework
    ''' location picker.
    ''' </summary>
    Private Sub txtReWorkMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReWorkMC.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtReWorkMC.ListBox1.Items.Clear()
            txtReWorkMC.ListBox1.Items.Add(Master_F3)
            txtReWorkMC.ListBox1.SelectedIndex = 0
            txtReWorkMC.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtReWorkMC.TextBox1.Text.Replace("'", "''"), GlobalConstant.MasterType.MaterialCenter, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtReWorkMC.ListBox1.Items.Clear()
            txtReWorkMC.ListBox1.Items.Add(Master_AltM)
            txtReWorkMC.ListBox1.SelectedIndex = 0
            txtReWorkMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtAcceptedMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAcceptedMC.Load
    End Sub

    ''' <summary>
    ''' Applies the same add and modify shortcuts as txtRejectedMC_Text_KeyDown to the
    ''' accepted-material location picker.
    ''' </summary>
    Private Sub txtAcceptedMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAcceptedMC.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Location Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtAcceptedMC.ListBox1.Items.Clear()
            txtAcceptedMC.ListBox1.Items.Add(Master_F3)
            txtAcceptedMC.ListBox1.SelectedIndex = 0
            txtAcceptedMC.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Location Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtAcceptedMC.TextBox1.Text.Replace("'", "''"), GlobalConstant.MasterType.MaterialCenter, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAcceptedMC.ListBox1.Items.Clear()
            txtAcceptedMC.ListBox1.Items.Add(Master_AltM)
            txtAcceptedMC.ListBox1.SelectedIndex = 0
            txtAcceptedMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtReWorkSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReWorkSeries.Load

    End Sub
End Class
