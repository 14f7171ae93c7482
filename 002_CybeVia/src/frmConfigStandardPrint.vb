' Lists transaction kinds in a tree view and opens a print-layout design dialog for the one the
' user picks. MasterType chooses the mode: on load, 105 fills the tree through LoadTranTV with
' document kinds, and any other value fills it through LoadTranTV2 with voucher kinds. Pressing
' Enter reads MasterType again along with the selected node's Name key. It sets a title, a voucher
' type number and a module master code on frmAccStdPrintDesign or frmStandardPrintDesign, then
' shows that form modally and disposes it. MasterType must be set before the form loads, and the
' node keys built by the two loaders are the only link to the Enter dispatch.
Imports CybeVia.StaticClass
Imports CybeVia.NewGlobalConstant
Imports CybeVia.MasterStuctures
Imports CybeVia.GlobalConstant
Imports CybeVia.modAutomaticVchInsertion

Public Class frmConfigStandardPrint
    ''' <summary>
    ''' Set by the caller before the form is shown. Load treats 105 as document mode and every other
    ''' value as voucher mode, while the Enter handler acts only for 105 or 106. The value is also
    ''' copied onto whichever design form gets opened.
    ''' </summary>
    Public MasterType As Long
    ''' <summary>
    ''' Builds the voucher-mode list used when MasterType is not 105. Each node is added only when
    ''' two things hold: the current edition reaches the listed edition, and the user's
    ''' TransactionDetails flag for that kind is True. The internal challan pair is the exception to
    ''' the flag rule. Every key ends in "Acc", and these are exactly the names the MasterType 106
    ''' branch of TransTV_KeyDown compares against, so a renamed key must be renamed there too.
    ''' </summary>
    Public Sub LoadTranTV2()
        TransTV.Nodes.Clear()
        ' Plain nodes without check boxes, because a choice is made by selecting one node and
        ' pressing Enter.
        TransTV.CheckBoxes = False
        TransTV.Nodes.Clear()
        ' Suppresses tree repainting while nodes are added; it must stay paired with the EndUpdate
        ' at the end of the method.
        TransTV.BeginUpdate()

        Dim ResConfInventory As udtConfigInventory
        ResConfInventory = MasterStuctures.LoadConfigInventry(1)
        Dim Misc As udtConfigMisc3
        Misc = MasterStuctures.LoadConfigMiscInfo3(7)

        ' Edition constants are compared as ordered numbers, so a node allowed from Basic_Edition
        ' also shows in every edition ranked above it. VB's And evaluates both operands, so the
        ' flag is read even when the edition test fails. The third Add argument is image index 0
        ' for every node.
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Purchase = True Then
            TransTV.Nodes.Add("PurchaseAcc", "Purchase", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Sales = True Then
            TransTV.Nodes.Add("SalesAcc", "Sales", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Purchase_Return = True Then
            TransTV.Nodes.Add("PurchaseReturnAcc", "Purchase Return", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Sale_Return = True Then
            TransTV.Nodes.Add("SaleReturnAcc", "Sale Return", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Receipt = True Then
            TransTV.Nodes.Add("ReceiptAcc", "Receipt", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Payment = True Then
            TransTV.Nodes.Add("PaymentAcc", "Payment", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Journal = True Then
            TransTV.Nodes.Add("JournalAcc", "Journal", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Contra = True Then
            TransTV.Nodes.Add("ContraAcc", "Contra", 0)
        End If

        ' Debit and credit notes follow the same Basic edition plus user flag rule as the vouchers
        ' above.
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Debit_Note = True Then
            TransTV.Nodes.Add("DebitNoteAcc", "Debit Note", 0)
        End If
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Credit_Note = True Then
            TransTV.Nodes.Add("CreditNoteAcc", "Credit Note", 0)
        End If
        ' Material receipt and delivery note vouchers need STANDARD_Edition rather than Basic, so
        ' Basic installations never list them.
        If (STANDARD_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Material_Receipt = True Then
            TransTV.Nodes.Add("MaterialReceiptAcc", "Material Receipt Note", 0)
        End If
        If (STANDARD_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Material_Issue = True Then
            TransTV.Nodes.Add("MaterialIssueAcc", "Delivery Note", 0)
        End If
        ' Stock transfer drops back to the Basic edition threshold, although it is listed after
        ' the STANDARD-only entries.
        If (Basic_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Stock_Transfer = True Then
            TransTV.Nodes.Add("StockTransferAcc", "Stock Transfer", 0)
        End If
        ' Internal challan nodes ignore the user's TransactionDetails. They need ERP_Edition and
        ' the inventory setting EnableInternalChalanSystem, so issue and receipt always appear or
        ' vanish together.
        If (ERP_Edition) <= CurrentEdition And GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
            TransTV.Nodes.Add("InternalChallanOutAcc", "Internal Challan Issue", 0)
        End If

        If (ERP_Edition) <= CurrentEdition And GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
            TransTV.Nodes.Add("InternalChallanInAcc", "Internal Challan Receipt", 0)
        End If


        ' Ends the batch update begun above and repaints the tree once with all added nodes.
        TransTV.EndUpdate()
    End Sub
    ''' <summary>
    ''' Builds the document-mode list used when MasterType is 105. Unlike LoadTranTV2, most nodes
    ''' depend only on the edition and on inventory feature flags in
    ''' GlobalConstant.ConfInventoryVij; Sales is the only node that also checks the user's
    ''' TransactionDetails. The order of the Add calls fixes the display order: sales documents,
    ''' purchase documents, accounting and stock entries, manufacturing and stock checks, then
    ''' ERP-only items.
    ''' </summary>
    Public Sub LoadTranTV()
        TransTV.Nodes.Clear()
        TransTV.CheckBoxes = False
        TransTV.Nodes.Clear()
        TransTV.BeginUpdate()

        Dim ResConfInventory As udtConfigInventory
        ResConfInventory = MasterStuctures.LoadConfigInventry(1)
        Dim Misc As udtConfigMisc3
        Misc = MasterStuctures.LoadConfigMiscInfo3(7)

        ' In STANDARD or higher editions, quotation and order appear only when their feature flags
        ' are on. Delivery Note is added whenever the edition test passes.
        If (STANDARD_Edition) <= CurrentEdition Then
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                TransTV.Nodes.Add("SaleQuotation", "Sale Quotation", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                TransTV.Nodes.Add("SaleOrder", "Sale Order", 0)
            End If
            TransTV.Nodes.Add("MaterialIssue", "Delivery Note", 0)
        End If
        ' Sales has the lowest threshold, NANO_Edition, and additionally requires the user's Sales
        ' transaction flag.
        If (NANO_Edition) <= CurrentEdition And NewGlobalConstant.ConfUserControl.TransactionDetails.Sales = True Then
            TransTV.Nodes.Add("Sales", "Sales", 0)
        End If

        ' Sale Return needs only the Basic edition, with no feature or user flag.
        If (Basic_Edition) <= CurrentEdition Then
            TransTV.Nodes.Add("SaleReturn", "Sale Return", 0)
        End If

        ' Purchase-side mirror of the sales block. Quotation and order have their own flags
        ' (EnablePurcQuotation, EnablePurcOrder), separate from the sale-side ones, and Material
        ' Receipt Note is unconditional once STANDARD is reached.
        If (STANDARD_Edition) <= CurrentEdition Then
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                TransTV.Nodes.Add("PurchaseQuotation", "Purchase Quotation", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                TransTV.Nodes.Add("PurchaseOrder", "Purchase Order", 0)
            End If
            TransTV.Nodes.Add("MaterialReceipt", "Material Receipt Note", 0)
        End If
        ' Nine accounting and stock kinds are added together with no flag checks. Receipt,
        ' Payment, Journal, Contra, DebitNote and CreditNote later route to frmAccStdPrintDesign,
        ' and the others route to frmStandardPrintDesign.
        If (Basic_Edition) <= CurrentEdition Then
            TransTV.Nodes.Add("Purchase", "Purchase", 0)
            TransTV.Nodes.Add("PurchaseReturn", "Purchase Return", 0)
            TransTV.Nodes.Add("Receipt", "Receipt", 0)
            TransTV.Nodes.Add("Payment", "Payment", 0)
            TransTV.Nodes.Add("Journal", "Journal", 0)
            TransTV.Nodes.Add("Contra", "Contra", 0)
            TransTV.Nodes.Add("DebitNote", "Debit Note", 0)
            TransTV.Nodes.Add("CreditNote", "Credit Note", 0)
            TransTV.Nodes.Add("StockTransfer", "Stock Transfer", 0)
        End If
        ' Stock Journal uses the NANO threshold, so it is listed in every edition from NANO
        ' upward.
        If NANO_Edition <= CurrentEdition Then
            TransTV.Nodes.Add("StockJournal", "Stock Journal", 0)
        End If

        If (STANDARD_Edition) <= CurrentEdition Then
            ' Production and Unassemble share the EnableManufactureFeatures flag, so they appear
            ' as a pair. Stock Verification is listed for any STANDARD or higher edition under the
            ' key "PStkVerification", which the Enter handler matches exactly.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                TransTV.Nodes.Add("Production", "Production", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                TransTV.Nodes.Add("Unassemble", "Unassemble", 0)
            End If
            TransTV.Nodes.Add("PStkVerification", "Stock Verification", 0)

            ' Packing List is the last STANDARD-level item and depends on its own flag.
            If GlobalConstant.ConfInventoryVij.EnablePackingList = True Then
                TransTV.Nodes.Add("PackingList", "Packing List", 0)
            End If
        End If

        ' Everything below needs ERP_Edition plus a per-feature inventory flag.
        If (ERP_Edition) <= CurrentEdition Then
            ' Gate Pass In and Out both read EnableGatePassSystem, and the QC pair below both read
            ' EnableQtySystem, so each pair is shown together.
            If GlobalConstant.ConfInventoryVij.EnableGatePassSystem = True Then
                TransTV.Nodes.Add("GatePassIn", "Gate Pass In", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableGatePassSystem = True Then
                TransTV.Nodes.Add("GatePassOut", "Gate Pass Out", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableQtySystem = True Then
                TransTV.Nodes.Add("QCMaterialIn", "QC Material In", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableQtySystem = True Then
                TransTV.Nodes.Add("QCMaterialOut", "QC Material Out", 0)
            End If
            If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                TransTV.Nodes.Add("Indent", "Indent", 0)
            End If
            ' Work Order needs two flags: its own EnableWorkOrder and EnableManufactureFeatures.
            ' With manufacturing off it stays hidden even when the work order flag is on.
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                TransTV.Nodes.Add("WorkOrder", "Work Order", 0)
            End If
            ' Job Card is keyed "JobCardNo", and that is the string the Enter handler compares
            ' against.
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
                TransTV.Nodes.Add("JobCardNo", "Job Card", 0)
            End If
            ' The document-mode internal challan keys lack the "Acc" suffix used in voucher mode,
            ' so each mode reaches its own branch and codes.
            If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
                TransTV.Nodes.Add("InternalChallanOut", "Internal Challan Issue", 0)
            End If

            If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
                TransTV.Nodes.Add("InternalChallanIn", "Internal Challan Receipt", 0)
            End If


        End If

        TransTV.EndUpdate()
    End Sub
    ''' <summary>
    ''' Escape closes the form from the keyboard.
    ''' </summary>
    Private Sub frmInvoiceSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sizes the form from CompInfo's screen dimensions, colours it, and fills the tree for the
    ''' current mode. For example, a ScreenHeight of 768 gives a form height of 768 - 112 = 656,
    ''' placed at top 22 and stretched to the full screen width.
    ''' </summary>
    Private Sub frmInvoiceSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the backdrop control a reference to this form before the control is positioned and
        ' coloured below.
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22


        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        ' The top and bottom bands share one blue, and the left panel, background and form share
        ' one pale tint, so the form matches its backdrop.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Only 105 selects document mode. Any other MasterType, including 106, gets the voucher
        ' title and the LoadTranTV2 list.
        If MasterType = 105 Then
            KpBackScreen1.lblTitle.Text = "Standard Document Printing Configuration"
            LoadTranTV()
        Else
            KpBackScreen1.lblTitle.Text = "Standard Voucher Printing Configuration"
            LoadTranTV2()
        End If

    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Dispose closes the form and releases its resources.
        Me.Dispose()
    End Sub
    Private Sub TransTV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TransTV.AfterSelect
    End Sub

    ''' <summary>
    ''' On Enter, maps the selected node's Name key to a title, tmpVchType and ModMasterCode on a
    ''' design form, then shows that form modally. Requires TransTV.SelectedNode to be set when
    ''' Enter is pressed. Keys from LoadTranTV2 are handled under MasterType 106, and keys from
    ''' LoadTranTV under 105.
    ''' </summary>
    Private Sub TransTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TransTV.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Voucher mode. Every branch here targets frmAccStdPrintDesign and only sets fields;
            ' the dialog is shown once after the chain. For example, "PurchaseAcc" sets tmpVchType
            ' 2 and ModMasterCode 1344, while document-mode "Purchase" also uses tmpVchType 2 but
            ' code 1314. The type number identifies the transaction kind in both modes, and the
            ' master code differs per mode.
            If MasterType = 106 Then
                If TransTV.SelectedNode.Name = "PurchaseAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Purchase)  "
                    frmAccStdPrintDesign.tmpVchType = 2
                    frmAccStdPrintDesign.ModMasterCode = 1344
                ElseIf TransTV.SelectedNode.Name = "SalesAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Sales)  "
                    frmAccStdPrintDesign.tmpVchType = 9
                    frmAccStdPrintDesign.ModMasterCode = 1372
                ElseIf TransTV.SelectedNode.Name = "PurchaseReturnAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Purchase Return)  "
                    frmAccStdPrintDesign.tmpVchType = 10
                    frmAccStdPrintDesign.ModMasterCode = 1350
                ElseIf TransTV.SelectedNode.Name = "SaleReturnAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Sales Return)  "
                    frmAccStdPrintDesign.tmpVchType = 3
                    frmAccStdPrintDesign.ModMasterCode = 1345
                ElseIf TransTV.SelectedNode.Name = "ReceiptAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Receipt)  "
                    frmAccStdPrintDesign.tmpVchType = 14
                    frmAccStdPrintDesign.ModMasterCode = 1355
                ElseIf TransTV.SelectedNode.Name = "PaymentAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Payment)  "
                    frmAccStdPrintDesign.tmpVchType = 19
                    frmAccStdPrintDesign.ModMasterCode = 1360
                ElseIf TransTV.SelectedNode.Name = "JournalAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Journal)  "
                    frmAccStdPrintDesign.tmpVchType = 16
                    frmAccStdPrintDesign.ModMasterCode = 1357
                ElseIf TransTV.SelectedNode.Name = "ContraAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Contra)  "
                    frmAccStdPrintDesign.tmpVchType = 15
                    frmAccStdPrintDesign.ModMasterCode = 1356
                ElseIf TransTV.SelectedNode.Name = "DebitNoteAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Debit Note)  "
                    frmAccStdPrintDesign.tmpVchType = 17
                    frmAccStdPrintDesign.ModMasterCode = 1358
                ElseIf TransTV.SelectedNode.Name = "CreditNoteAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Credit Note)  "
                    frmAccStdPrintDesign.tmpVchType = 18
                    frmAccStdPrintDesign.ModMasterCode = 1359
                ElseIf TransTV.SelectedNode.Name = "MaterialReceiptAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Material Receipt Note)  "
                    frmAccStdPrintDesign.tmpVchType = 4
                    frmAccStdPrintDesign.ModMasterCode = 1353
                ElseIf TransTV.SelectedNode.Name = "MaterialIssueAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Delivery Note)  "
                    frmAccStdPrintDesign.tmpVchType = 11
                    frmAccStdPrintDesign.ModMasterCode = 1351
                ElseIf TransTV.SelectedNode.Name = "StockTransferAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (Stock Transfer)  "
                    frmAccStdPrintDesign.tmpVchType = 5
                    frmAccStdPrintDesign.ModMasterCode = 1346
                ElseIf TransTV.SelectedNode.Name = "InternalChallanOutAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (ICI)  "
                    frmAccStdPrintDesign.tmpVchType = 40
                    frmAccStdPrintDesign.ModMasterCode = 1462
                ElseIf TransTV.SelectedNode.Name = "InternalChallanInAcc" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Voucher Setting (ICR)  "
                    frmAccStdPrintDesign.tmpVchType = 41
                    frmAccStdPrintDesign.ModMasterCode = 1463
                End If
                ' The design form reads MasterType and PrintingTypeInvAccount as well as the
                ' fields set above. ShowDialog blocks until the user closes it, and Dispose then
                ' releases the default instance. The next access to frmAccStdPrintDesign through
                ' VB's default form instance therefore builds a fresh form.
                frmAccStdPrintDesign.MasterType = MasterType
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()

            End If

            ' Document mode splits on the kind of transaction. Contra, CreditNote, DebitNote,
            ' Journal, Payment and Receipt configure and show frmAccStdPrintDesign inside their
            ' own branch and leave with Exit Sub. Every other key only sets fields on
            ' frmStandardPrintDesign and falls through to the shared show at the end.
            If MasterType = 105 Then


                ' Contra keeps tmpVchType 15 from voucher mode but uses master code 1327 instead
                ' of 1356.
                If TransTV.SelectedNode.Name = "Contra" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Contra)  "
                    frmAccStdPrintDesign.tmpVchType = 15
                    frmAccStdPrintDesign.ModMasterCode = 1327

                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    ' Exit Sub is required here; without it control would continue to the shared
                    ' tail and also open frmStandardPrintDesign after this dialog closes.
                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "CreditNote" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Credit Note)  "
                    frmAccStdPrintDesign.tmpVchType = 18
                    frmAccStdPrintDesign.ModMasterCode = 1330

                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "DebitNote" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Debit Note)  "
                    frmAccStdPrintDesign.tmpVchType = 17
                    frmAccStdPrintDesign.ModMasterCode = 1329

                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "GatePassIn" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Gate Pass In)  "
                    frmStandardPrintDesign.tmpVchType = 28
                    frmStandardPrintDesign.ModMasterCode = 1334
                ElseIf TransTV.SelectedNode.Name = "GatePassOut" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Gate Pass Out)  "
                    frmStandardPrintDesign.tmpVchType = 29
                    frmStandardPrintDesign.ModMasterCode = 1335
                ElseIf TransTV.SelectedNode.Name = "Indent" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Indent)  "
                    frmStandardPrintDesign.tmpVchType = 31
                    frmStandardPrintDesign.ModMasterCode = 1337
                ElseIf TransTV.SelectedNode.Name = "Journal" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Journal)  "
                    frmAccStdPrintDesign.tmpVchType = 16
                    frmAccStdPrintDesign.ModMasterCode = 1328
                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "MaterialIssue" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Delivery Note)  "
                    frmStandardPrintDesign.tmpVchType = 11
                    frmStandardPrintDesign.ModMasterCode = 1323
                ElseIf TransTV.SelectedNode.Name = "MaterialReceipt" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Material Receipt Note)  "
                    frmStandardPrintDesign.tmpVchType = 4
                    frmStandardPrintDesign.ModMasterCode = 1316
                ElseIf TransTV.SelectedNode.Name = "OpenPurchaseOrder" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Open Purchase Order)  "
                    frmStandardPrintDesign.tmpVchType = 13
                    frmStandardPrintDesign.ModMasterCode = 1377
                ElseIf TransTV.SelectedNode.Name = "OpenSalesOrder" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Open Sales Order)  "
                    frmStandardPrintDesign.tmpVchType = 12
                    frmStandardPrintDesign.ModMasterCode = 1376
                ElseIf TransTV.SelectedNode.Name = "PackingList" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Packing List)  "
                    frmStandardPrintDesign.tmpVchType = 35
                    frmStandardPrintDesign.ModMasterCode = 1341
                ElseIf TransTV.SelectedNode.Name = "Payment" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Payment)  "
                    frmAccStdPrintDesign.tmpVchType = 19
                    frmAccStdPrintDesign.ModMasterCode = 1331
                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "Production" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Production)  "
                    frmStandardPrintDesign.tmpVchType = 6
                    frmStandardPrintDesign.ModMasterCode = 1318

                ElseIf TransTV.SelectedNode.Name = "PStkVerification" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (PStk Verification)  "
                    frmStandardPrintDesign.tmpVchType = 36
                    frmStandardPrintDesign.ModMasterCode = 1342
                ElseIf TransTV.SelectedNode.Name = "Purchase" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Purchase)  "
                    frmStandardPrintDesign.tmpVchType = 2
                    frmStandardPrintDesign.ModMasterCode = 1314
                ElseIf TransTV.SelectedNode.Name = "PurchaseOrder" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Purchase Order)  "
                    frmStandardPrintDesign.tmpVchType = 13
                    frmStandardPrintDesign.ModMasterCode = 1325
                ElseIf TransTV.SelectedNode.Name = "PurchaseQuotation" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Purchase Quotation)  "
                    frmStandardPrintDesign.tmpVchType = 27
                    frmStandardPrintDesign.ModMasterCode = 1333
                ElseIf TransTV.SelectedNode.Name = "PurchaseRequisition" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Purchase Requisition)  "
                    frmStandardPrintDesign.tmpVchType = 32
                    frmStandardPrintDesign.ModMasterCode = 1328
                ElseIf TransTV.SelectedNode.Name = "PurchaseReturn" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Purchase Return)  "
                    frmStandardPrintDesign.tmpVchType = 10
                    frmStandardPrintDesign.ModMasterCode = 1322

                ElseIf TransTV.SelectedNode.Name = "QCMaterialIn" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (QC Material In)  "
                    frmStandardPrintDesign.tmpVchType = 33
                    frmStandardPrintDesign.ModMasterCode = 1339
                ElseIf TransTV.SelectedNode.Name = "QCMaterialOut" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (QC Material Out)  "
                    frmStandardPrintDesign.tmpVchType = 34
                    frmStandardPrintDesign.ModMasterCode = 1340
                ElseIf TransTV.SelectedNode.Name = "Receipt" Then
                    frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Receipt)  "
                    frmAccStdPrintDesign.tmpVchType = 14
                    frmAccStdPrintDesign.ModMasterCode = 1326
                    frmAccStdPrintDesign.MasterType = MasterType
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                    frmAccStdPrintDesign.ShowDialog(Me)
                    frmAccStdPrintDesign.Dispose()

                    Exit Sub
                ElseIf TransTV.SelectedNode.Name = "Sales" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Sales)  "
                    frmStandardPrintDesign.tmpVchType = 9
                    frmStandardPrintDesign.ModMasterCode = 1321
                ElseIf TransTV.SelectedNode.Name = "SaleOrder" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Sale Order)  "
                    frmStandardPrintDesign.tmpVchType = 12
                    frmStandardPrintDesign.ModMasterCode = 1324
                ElseIf TransTV.SelectedNode.Name = "SaleQuotation" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Sale Quotation)  "
                    frmStandardPrintDesign.tmpVchType = 26
                    frmStandardPrintDesign.ModMasterCode = 1332
                ElseIf TransTV.SelectedNode.Name = "SaleReturn" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Sale Return)  "
                    frmStandardPrintDesign.tmpVchType = 3
                    frmStandardPrintDesign.ModMasterCode = 1315
                ElseIf TransTV.SelectedNode.Name = "StockJournal" Then

                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Stock Journal)  "
                    frmStandardPrintDesign.tmpVchType = 8
                    frmStandardPrintDesign.ModMasterCode = 1320
                ElseIf TransTV.SelectedNode.Name = "StockTransfer" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Stock Transfer)  "
                    frmStandardPrintDesign.tmpVchType = 5
                    frmStandardPrintDesign.ModMasterCode = 1317
                ElseIf TransTV.SelectedNode.Name = "Unassemble" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Unassemble)  "
                    frmStandardPrintDesign.tmpVchType = 7
                    frmStandardPrintDesign.ModMasterCode = 1319
                ElseIf TransTV.SelectedNode.Name = "WorkOrder" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Work Order)  "
                    frmStandardPrintDesign.tmpVchType = 30
                    frmStandardPrintDesign.ModMasterCode = 1336
                ElseIf TransTV.SelectedNode.Name = "JobCardNo" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (Job Card)  "
                    frmStandardPrintDesign.tmpVchType = 42
                    frmStandardPrintDesign.ModMasterCode = 1516
                ElseIf TransTV.SelectedNode.Name = "InternalChallanOut" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (ICI)  "
                    frmStandardPrintDesign.tmpVchType = 40
                    frmStandardPrintDesign.ModMasterCode = 1460
                ElseIf TransTV.SelectedNode.Name = "InternalChallanIn" Then
                    frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (ICR)  "
                    frmStandardPrintDesign.tmpVchType = 41
                    frmStandardPrintDesign.ModMasterCode = 1461
                End If

                ' Shared tail for the inventory document kinds. It passes MasterType and
                ' PrintingTypeInvAccount = 1, shows frmStandardPrintDesign modally with this form
                ' as owner, and disposes it so the next Enter works on a fresh default instance.
                frmStandardPrintDesign.MasterType = MasterType
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
        End If
    End Sub
End Class
