' Fills the txtVchType drop-down list with the voucher types a user may pick, based on the integer
' code in MasterVchType. The load handler clears the list and then runs one branch of an If/ElseIf
' chain keyed on that code. Each entry is added only when the matching flag in
' ConfUserControl.TransactionDetails is set. Quotation, order and indent entries also need a
' switch in GlobalConstant.ConfInventoryVij. Most branches offer the same set of sales, purchase
' and material entries minus one, while two codes give a single entry each. MasterVchType must be
' assigned before the handler runs, and the finished list is sorted.
Public Partial Class frmChangeVch
    ''' <summary>
    ''' Integer code that picks which branch of the load handler runs. Codes 2, 3, 4, 9, 10, 11, 12,
    ''' 13, 26 and 27 each give the ten-entry sales/purchase set minus one entry, and 31 and 5 give
    ''' one entry each. Any other value, including the default 0, leaves the list empty, because the
    ''' chain has no Else branch.
    ''' </summary>
    Public MasterVchType As Integer
    Public SelectedNodeText As String
    Public FirsttimeActivate As Boolean
    Public lblTitleText As String
    ''' <summary>
    ''' Rebuilds the list on every call and returns nothing. Besides MasterVchType, it reads only
    ''' the shared permission and configuration flags, and it reads them at call time. A change to
    ''' those flags therefore shows up only the next time the handler runs.
    ''' </summary>
    Private Sub frmSeriesMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Every branch below only appends, so clearing first stops entries from piling up or
        ' repeating when the handler runs more than once on the same form.
        txtVchType.ListBox1.Items.Clear()
        ' Every condition below uses And rather than AndAlso, so the user right and the
        ' configuration switch are both read even when the first is False. The result is the same
        ' as a short-circuit test. The If lines in each branch follow a fixed order, but that
        ' order never reaches the screen, because the list is sorted at the end.
        If MasterVchType = 26 Then
            ' Quotation, order and indent entries need both the user's transaction right and the
            ' matching GlobalConstant.ConfInventoryVij switch. The other entries need only the user's right.
            ' Sales Orders is gated by EnableSalePurOrder, not EnablePurcOrder. This branch leaves
            ' out Sales Quotations.
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            ' Purchase Quotations is gated by EnablePurcQuotation. This is a different switch from
            ' EnableSalePurcQuotation, which gates Sales Quotations in the other branches, so the
            ' two entries can be turned on or off separately.
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 12 Then
            ' Code 12 offers every sales and purchase entry except Sales Orders. From here on,
            ' Sales Quotations is gated by both the user's Sale_Quotation right and
            ' EnableSalePurcQuotation.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 11 Then
            ' Code 11 leaves out Material Issue to Party and keeps the other nine entries. With
            ' all rights and switches on, the list holds nine items.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 9 Then
            ' Code 9 leaves out Sales. Example: a user holds the Sales, Purchase and
            ' Sale_Quotation rights, and EnableSalePurcQuotation is False. That user sees only
            ' Purchase, because Sales is absent from this branch and Sales Quotations fails its
            ' switch.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")

        ElseIf MasterVchType = 3 Then
            ' Code 3 leaves out Sales Return, so even a user with the Sale_Return right does not
            ' get that entry for this code.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 11 Then
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")

        ElseIf MasterVchType = 27 Then
            ' Code 27 leaves out Purchase Quotations, so neither the Purchase_Quotation right nor
            ' EnablePurcQuotation has any effect for this code.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 13 Then
            ' Code 13 leaves out Purchase Orders, so the Purchase_Order right and EnablePurcOrder
            ' do not change what this code shows.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")

        ElseIf MasterVchType = 4 Then
            ' Code 4 leaves out Material Received from Party. The remaining nine entries keep
            ' their usual rights and switches.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")

        ElseIf MasterVchType = 2 Then
            ' Code 2 leaves out Purchase. Example: with every right and switch on, the list has
            ' nine entries, with Purchase Orders, Purchase Quotations and Purchase Return still
            ' present.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then txtVchType.ListBox1.Items.Add("Purchase Return")
        ElseIf MasterVchType = 10 Then
            ' Code 10 leaves out Purchase Return. It is the only branch here whose last test is
            ' Purchase, not Purchase Return.
            If ConfUserControl.TransactionDetails.Sale_Quotation = True And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Sales Quotations")
            If ConfUserControl.TransactionDetails.Sale_Order = True And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then txtVchType.ListBox1.Items.Add("Sales Orders")
            If ConfUserControl.TransactionDetails.Material_Issue = True Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
            If ConfUserControl.TransactionDetails.Sales = True Then txtVchType.ListBox1.Items.Add("Sales")
            If ConfUserControl.TransactionDetails.Sale_Return = True Then txtVchType.ListBox1.Items.Add("Sales Return")
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
            If ConfUserControl.TransactionDetails.Purchase_Order = True And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtVchType.ListBox1.Items.Add("Purchase Orders")
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then txtVchType.ListBox1.Items.Add("Material Received from Party")
            If ConfUserControl.TransactionDetails.Purchase = True Then txtVchType.ListBox1.Items.Add("Purchase")
        ElseIf MasterVchType = 31 Then
            ' Code 31 gives at most the single Stock Transfer entry, which depends only on the
            ' user's Stock_Transfer right. Without that right the list stays empty.
            If ConfUserControl.TransactionDetails.Stock_Transfer = True Then txtVchType.ListBox1.Items.Add("Stock Transfer")
        ElseIf MasterVchType = 5 Then
            ' Code 5 gives at most Indent. It is shown only when the user's Indent right and
            ' EnableIndent are both True, and otherwise the list is left empty.
            If ConfUserControl.TransactionDetails.Indent = True And GlobalConstant.ConfInventoryVij.EnableIndent = True Then txtVchType.ListBox1.Items.Add("Indent")
        End If
        ' Sorting after every Add puts the entries in alphabetical order, whatever order they were
        ' added in. With all ten present, Material Issue to Party comes first and Sales Return
        ' comes last. Purchase sorts before Purchase Orders, which sorts before Purchase
        ' Quotations and Purchase Return. An index into the list therefore refers to the sorted
        ' position, not to the order of the If lines above.
        txtVchType.ListBox1.Sorted = True
    End Sub
End Class
