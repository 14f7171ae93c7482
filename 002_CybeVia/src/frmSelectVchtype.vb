''' <summary>
''' Lets the user choose which voucher types to block, and stores the choice in the shared
''' BlockVchType setting as a comma-separated list of numeric type codes. On load, the checklist
''' gets only the types that the current edition, the inventory configuration and the user's
''' permissions allow. modifyBlockList then ticks the entries whose codes are already in
''' BlockVchType. Saving, by the button or by F2, rebuilds the string from the ticked entries and
''' closes the form; Escape or Label4 close it without touching the string. The display text of each
''' entry links the load list, the code-to-text mapping and the text-to-code mapping, so all three
''' must use identical strings.
''' </summary>
Public Class frmSelectVchtype
    ''' <summary>
    ''' Escape closes the form and leaves BlockVchType unchanged. F2 runs the same save path as the
    ''' save button and passes the key event arguments on as the EventArgs.
    ''' </summary>
    Private Sub frmSelectVchtype_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            CmdOk_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' An entry is added only when CurrentEdition is at least the edition named in its condition
    ''' and every configuration and permission flag in that condition is true. Because And is used
    ''' rather than AndAlso, every operand is evaluated. The list is cleared first so that a reload
    ''' does not duplicate entries. The order of insertion here is the order in which CheckedItems
    ''' is walked on save.
    ''' </summary>
    Private Sub frmSelectMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckedListBox1.Items.Clear()
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation And ConfUserControl.TransactionDetails.Sale_Quotation Then
            CheckedListBox1.Items.Add("Sale Quotation")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder And ConfUserControl.TransactionDetails.Sale_Order Then
            CheckedListBox1.Items.Add("Sale Order")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Issue Then
            CheckedListBox1.Items.Add("Delivery Note")
        End If
        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            CheckedListBox1.Items.Add("Sales")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            CheckedListBox1.Items.Add("Sale Return")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation And ConfUserControl.TransactionDetails.Purchase_Quotation Then
            CheckedListBox1.Items.Add("Purchase Quotation")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder And ConfUserControl.TransactionDetails.Purchase_Order Then
            CheckedListBox1.Items.Add("Purchase Order")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Receipt Then
            CheckedListBox1.Items.Add("Material Receipt Note")
        End If

        ' Job Work Transfer depends on two inventory configuration switches and, unlike the
        ' entries around it, on no user permission flag.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer Then
            CheckedListBox1.Items.Add("Job Work Transfer")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            CheckedListBox1.Items.Add("Purchase")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            CheckedListBox1.Items.Add("Purchase Return")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Receipt Then
            CheckedListBox1.Items.Add("Receipt")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Payment Then
            CheckedListBox1.Items.Add("Payment")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Journal Then
            CheckedListBox1.Items.Add("Journal")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Contra Then
            CheckedListBox1.Items.Add("Contra")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Debit_Note Then
            CheckedListBox1.Items.Add("Debit Note")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Credit_Note Then
            CheckedListBox1.Items.Add("Credit Note")
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Transfer Then
            CheckedListBox1.Items.Add("Stock Transfer")
        End If
        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Journal Then
            CheckedListBox1.Items.Add("Stock Journal")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Production Then
            CheckedListBox1.Items.Add("Production")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Unassemble Then
            CheckedListBox1.Items.Add("Unassemble")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.PStk_Verification Then
            CheckedListBox1.Items.Add("Stock Verification")
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList And ConfUserControl.TransactionDetails.Packing_List Then
            CheckedListBox1.Items.Add("Packing List")
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_In Then
            CheckedListBox1.Items.Add("Gate Pass In")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_Out Then
            CheckedListBox1.Items.Add("Gate Pass Out")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_In Then
            CheckedListBox1.Items.Add("QC Material In")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_Out Then
            CheckedListBox1.Items.Add("QC Material Out")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent And ConfUserControl.TransactionDetails.Indent Then
            CheckedListBox1.Items.Add("Indent")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.udtInvManufFeatureDet.EnableProductionPlanning And ConfUserControl.TransactionDetails.Work_Order Then
            CheckedListBox1.Items.Add("Work Order")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem And ConfUserControl.TransactionDetails.Internal_Challan_Out Then
            CheckedListBox1.Items.Add("Internal Challan Out (ICO)")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem And ConfUserControl.TransactionDetails.Internal_Challan_In Then
            CheckedListBox1.Items.Add("Internal Challan In (ICI)")
        End If
        ' modifyBlockList must run after the list is filled, because it finds entries by their
        ' text with IndexOf. A blocked code whose entry was not added here matches nothing and
        ' stays hidden.
        CheckedListBox1.Focus()
        modifyBlockList()

    End Sub

    ''' <summary>
    ''' Ticks the entries that are already blocked. BlockVchType is split on commas, and each
    ''' element is compared with the numeric codes; VB's loose comparison converts the text element
    ''' to a number for each test.
    ''' </summary>
    Private Sub modifyBlockList()
        Dim arr As Object
        arr = Split(BlockVchType, ",")


        Dim Wvch As String = ""
        ' An empty or unset BlockVchType leaves every entry unticked.
        If BlockVchType = Nothing Then
        Else
            Dim i As Integer
            ' The loop stops one element short of the end. The string written by CmdOk_Click
            ' always ends with the -10 marker, so that last element carries no type. Trace:
            ' "-1,9,14,-10" splits into four elements, UBound is 3, and indices 0 to 2 are
            ' visited. "-1" matches nothing, "9" ticks Sales and "14" ticks Receipt.
            For i = 0 To UBound(arr) - 1
                If arr(i) = 26 Then
                    Wvch = "Sale Quotation"
                End If
                If arr(i) = 12 Then
                    Wvch = "Sale Order"
                End If
                If arr(i) = 11 Then
                    Wvch = "Delivery Note"
                End If
                If arr(i) = 9 Then
                    Wvch = "Sales"
                End If

                If arr(i) = 3 Then
                    Wvch = "Sale Return"
                End If
                If arr(i) = 27 Then
                    Wvch = "Purchase Quotation"
                End If
                If arr(i) = 13 Then
                    Wvch = "Purchase Order"
                End If
                If arr(i) = 4 Then
                    Wvch = "Material Receipt Note"
                End If
                If arr(i) = 39 Then
                    Wvch = "Job Work Transfer"
                End If

                If arr(i) = 2 Then
                    Wvch = "Purchase"
                End If
                If arr(i) = 10 Then
                    Wvch = "Purchase Return"
                End If
                If arr(i) = 14 Then
                    Wvch = "Receipt"
                End If
                If arr(i) = 19 Then
                    Wvch = "Payment"
                End If
                If arr(i) = 16 Then
                    Wvch = "Journal"
                End If
                If arr(i) = 15 Then
                    Wvch = "Contra"
                End If
                If arr(i) = 17 Then
                    Wvch = "Debit Note"
                End If
                If arr(i) = 18 Then
                    Wvch = "Credit Note"
                End If
                If arr(i) = 5 Then
                    Wvch = "Stock Transfer"

                End If
                If arr(i) = 8 Then
                    Wvch = "Stock Journal"

                End If

                If arr(i) = 6 Then
                    Wvch = "Production"

                End If
                If arr(i) = 7 Then
                    Wvch = "Unassemble"

                End If
                If arr(i) = 36 Then
                    Wvch = "Stock Verification"
                End If
                If arr(i) = 35 Then
                    Wvch = "Packing List"
                End If
                If arr(i) = 28 Then
                    Wvch = "Gate Pass In"
                End If
                If arr(i) = 29 Then
                    Wvch = "Gate Pass Out"
                End If
                If arr(i) = 33 Then
                    Wvch = "QC Material In"
                End If
                If arr(i) = 34 Then
                    Wvch = "QC Material Out"
                End If
                If arr(i) = 31 Then
                    Wvch = "Indent"
                End If
                If arr(i) = 30 Then
                    Wvch = "Work Order"
                End If
                If arr(i) = 0 Then
                    Wvch = "Internal Challan Out (ICO)"
                End If
                If arr(i) = 0 Then
                    Wvch = "Internal Challan In (ICI)"
                End If
                ' Only a non-empty name that exists in the list gets ticked. Codes for types
                ' hidden on load therefore cause no error, and neither does the leading -1, which
                ' comes before any match and leaves Wvch empty.
                If (Len(Trim(Wvch))) > 0 AndAlso CheckedListBox1.Items.IndexOf(Wvch) >= 0 Then
                    CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(Wvch), True)
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the new block list. It starts from "-1", appends ",code" for each ticked entry in
    ''' list order, and ends with ",-10". Ticking Sales and Receipt gives "-1,9,14,-10", and ticking
    ''' nothing gives "-1,-10". The result replaces BlockVchType outright, so codes for entries not
    ''' shown on this form are dropped on save. Each code here must be the same number that
    ''' modifyBlockList maps back to the same text.
    ''' </summary>
    Private Sub CmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim str As String
        Dim myrow As Object
        ' BlockVchType is cleared before the loop and set after it. The save button is disabled
        ' while the string is built and is enabled again before the form closes.
        BlockVchType = ""
        str = "-1"
        cmdSave.Enabled = False
        ' Every If is tested for each ticked entry, but the texts are distinct, so each entry
        ' appends exactly one code.
        For Each myrow In CheckedListBox1.CheckedItems
            If myrow.ToString = "Sale Quotation" Then
                str = str & "," & 26
            End If
            If myrow.ToString = "Sale Order" Then
                str = str & "," & 12
            End If
            If myrow.ToString = "Delivery Note" Then
                str = str & "," & 11
            End If
            If myrow.ToString = "Sales" Then
                str = str & "," & 9
            End If

            If myrow.ToString = "Sale Return" Then
                str = str & "," & 3
            End If
            If myrow.ToString = "Purchase Quotation" Then
                str = str & "," & 27
            End If
            If myrow.ToString = "Purchase Order" Then
                str = str & "," & 13
            End If
            If myrow.ToString = "Material Receipt Note" Then
                str = str & "," & 4
            End If
            If myrow.ToString = "Job Work Transfer" Then
                str = str & "," & 39
            End If

            If myrow.ToString = "Purchase" Then
                str = str & "," & 2
            End If
            If myrow.ToString = "Purchase Return" Then
                str = str & "," & 10
            End If
            If myrow.ToString = "Receipt" Then
                str = str & "," & 14
            End If
            If myrow.ToString = "Payment" Then
                str = str & "," & 19
            End If
            If myrow.ToString = "Journal" Then
                str = str & "," & 16
            End If
            If myrow.ToString = "Contra" Then
                str = str & "," & 15
            End If
            If myrow.ToString = "Debit Note" Then
                str = str & "," & 17
            End If
            If myrow.ToString = "Credit Note" Then
                str = str & "," & 18
            End If
            If myrow.ToString = "Stock Transfer" Then
                str = str & "," & 5
            End If
            If myrow.ToString = "Stock Journal" Then
                str = str & "," & 8
            End If
            If myrow.ToString = "Production" Then
                str = str & "," & 6
            End If
            If myrow.ToString = "Unassemble" Then
                str = str & "," & 7
            End If
            If myrow.ToString = "Stock Verification" Then
                str = str & "," & 36
            End If
            If myrow.ToString = "Packing List" Then
                str = str & "," & 35
            End If
            If myrow.ToString = "Gate Pass In" Then
                str = str & "," & 28
            End If
            If myrow.ToString = "Gate Pass Out" Then
                str = str & "," & 29
            End If
            If myrow.ToString = "QC Material In" Then
                str = str & "," & 33
            End If
            If myrow.ToString = "QC Material Out" Then
                str = str & "," & 34
            End If
            If myrow.ToString = "Indent" Then
                str = str & "," & 31
            End If
            If myrow.ToString = "Work Order" Then
                str = str & "," & 30
            End If
            ' Both Internal Challan entries append code 0, so they save the same value.
            If myrow.ToString = "Internal Challan Out (ICO)" Then
                str = str & "," & 0
            End If
            If myrow.ToString = "Internal Challan In (ICI)" Then
                str = str & "," & 0
            End If
        Next
        ' The trailing -10 gives the string a fixed last element, which the loop in
        ' modifyBlockList skips.
        str = str & "," & -10
        BlockVchType = str
        cmdSave.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button caption doubles as the toggle state. "Select All" ticks every entry and switches
    ''' the caption; "Unselect All" does the reverse. The caption is changed inside the loop, so
    ''' with an empty list it stays the same.
    ''' </summary>
    Private Sub CmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelectAll.Click
        If CmdSelectAll.Text = "Select All" Then
            Dim i As Integer
            For i = 0 To CheckedListBox1.Items.Count - 1
                CmdSelectAll.Text = "Unselect All"
                CheckedListBox1.SetItemChecked(i, True)
            Next
        ElseIf CmdSelectAll.Text = "Unselect All" Then
            Dim i As Integer
            For i = 0 To CheckedListBox1.Items.Count - 1
                CmdSelectAll.Text = "Select All"
                CheckedListBox1.SetItemChecked(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving, leaving BlockVchType as it was.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
End Class
