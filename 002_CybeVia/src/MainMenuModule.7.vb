' Turns a clicked menu or tree node into a modal dialog. MenuEnterClick picks a form from the
' node's text: most texts fall through to a report filter keyed by that text, a few open listing,
' credit-limit, MRP or work-order forms, and some open nothing. TransEnterClick finds a voucher
' type number from a transaction leaf's parent name. It then uses the leaf's own name to hand List
' leaves back to MenuEnterClick, or to open the modify picker or the series menu. Each dialog here
' is shown modally and disposed before the method goes on.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing.Imaging
Imports CybeVia.clsModMenuAutomation
Imports System.Threading.Thread
Imports System.Data.SqlClient
Partial Module MainMenuModule
    ''' <summary>
    ''' Matching is on the whole text, and the first matching Case wins.
    ''' </summary>
    Public Sub MenuEnterClick(ByVal NodeText As String)
        Dim objFrmRepFilter As frmRepFilter

        Select Case NodeText
            ' These empty Cases keep their texts out of Case Else, so those nodes open no report
            ' filter at all.
            Case "SÆ"

            Case "S1Æ"

            Case "S2Æ"

            Case "S3Æ"

            Case "S4Æ"

            Case "PartyWiseCrLimit"
                Dim objForm As New frmConfigPartyCreditLimit
                objForm.ShowDialog()
                objForm.Dispose()

            Case "BillRef"

            Case "OnePartyOneItem"

            Case "BillWiseState"

            ' Opens the same report filter as Case Else, with the text itself as ReportID.
            Case "Hotel.dll"
                objFrmRepFilter = New frmRepFilter
                objFrmRepFilter.ReportID = NodeText
                objFrmRepFilter.ShowDialog()
                objFrmRepFilter.Dispose()

            ' The listing texts below all go to frmReportLst and pass the text as NewMasterType.
            Case "MasterStatistic"
                Dim objForm As New frmReportLst
                objForm.NewMasterType = NodeText
                objForm.ShowDialog()
                objForm.Dispose()
            Case "VouchersStatistics"
                Dim objForm As New frmReportLst
                objForm.NewMasterType = NodeText
                objForm.ShowDialog()
                objForm.Dispose()
            Case "RawMaterialPlanningMRP"
                Dim objFrmMsgOkCancel As New frmMsgOkCancel
                objFrmMsgOkCancel.cmdCancel.Text = "Against"
                objFrmMsgOkCancel.cmdOk.Text = "Direct"
                objFrmMsgOkCancel.lblTitle.Text = "Raw Material Planning - MRP"
                objFrmMsgOkCancel.lblMsg.Text = "Select MRP Basis."
                ' The answer comes back through CompInfo.YesNoClick once the dialog closes. 1 is
                ' mapped to Direct, the OK button's label, and 0 to Against, the Cancel button's
                ' label.
                objFrmMsgOkCancel.ShowDialog()
                objFrmMsgOkCancel.Dispose()

                Dim objFrmRepFilterRawMaterialPlanningMRP As New frmRepFilter

                ' Any other YesNoClick value leaves RawMaterialPlanningMRP_Response unset, but the
                ' filter still opens.
                If CompInfo.YesNoClick = 1 Then
                    objFrmRepFilterRawMaterialPlanningMRP.RawMaterialPlanningMRP_Response = "Direct"
                End If
                If CompInfo.YesNoClick = 0 Then
                    objFrmRepFilterRawMaterialPlanningMRP.RawMaterialPlanningMRP_Response = "Against"
                End If

                objFrmRepFilterRawMaterialPlanningMRP.ReportID = NodeText
                objFrmRepFilterRawMaterialPlanningMRP.ShowDialog()
                objFrmRepFilterRawMaterialPlanningMRP.Dispose()

            Case "OneWorkOrderReport"
                Dim objfrmReportType As New frmReportType
                objfrmReportType.tmpreportval = 1
                objfrmReportType.ShowDialog()
                objfrmReportType.Dispose()

                'New Menu Added On 06_01_2021 For Listing Common Accounting Mistakes
            Case "Commonmistakes"
                Dim objForm As New frmReportLst
                objForm.NewMasterType = NodeText
                objForm.ShowDialog()
                objForm.Dispose()

                'New Menu Added On 08_01_2021 for Listing  Parties with invalid GSTIN
            Case "PartieswithInvalidGSTIN"
                Dim objForm As New frmReportLst
                objForm.NewMasterType = NodeText
                objForm.ShowDialog()
                objForm.Dispose()


                'New Menu Added On 18_06_2021 for Quality Mat. Issue List
            Case "MatIssueListQC"

                Dim objFrmRepFilter21 As New frmRepFilter
                objFrmRepFilter21.ReportID = NodeText
                ' Differs from the Case Else path only by setting QCINOUT_Type before the filter
                ' is shown.
                objFrmRepFilter21.QCINOUT_Type = True
                objFrmRepFilter21.ShowDialog()
                objFrmRepFilter21.Dispose()


            Case Else
                ' Fallback for every text not matched above, so an unlisted node opens a report
                ' filter with its text as ReportID.
                objFrmRepFilter = New frmRepFilter
                objFrmRepFilter.ReportID = NodeText
                objFrmRepFilter.ShowDialog()
                objFrmRepFilter.Dispose()
        End Select


    End Sub

    ''' <summary>
    ''' Opens a transaction tree leaf. Its parent's key gives the voucher type. A List key is the
    ''' report of that list, Modify picks the voucher through frmModifyVch, and Add goes through the
    ''' series menu with the key, which opens the voucher at once when the type has one series.
    ''' Leaves with no voucher type, such as separators, open nothing.
    ''' </summary>
    Public Sub TransEnterClick(ByVal Node As TreeNode)
        Dim VchTypeNo As Integer = 0
        ' Root nodes have no parent to give a voucher type, so they do nothing.
        If Node.Parent Is Nothing Then Exit Sub
        ' This leaf is matched by its own name before the parent lookup, so its parent's name is
        ' never consulted.
        If Node.Name = "MultiPaymentReceEntry" Then
            ' Miscellaneous Data Entry > Multi Payment Receipt Entry: receipts and payments in one grid.
            Dim frmMulti As New frmPaymentReceipt
            frmMulti.ShowDialog()
            frmMulti.Dispose()
            Exit Sub
        End If
        ' Maps the parent's name to a voucher type number. Sales and SalesTest share 9, and
        ' Purchase and PurchaseTest share 2.
        Select Case Node.Parent.Name
            Case "SaleQuotation" : VchTypeNo = 26
            Case "SaleOrder" : VchTypeNo = 12
            Case "MaterialIssue" : VchTypeNo = 11
            Case "Sales", "SalesTest" : VchTypeNo = 9
            Case "SaleReturn" : VchTypeNo = 3
            Case "PurchaseQuotation" : VchTypeNo = 27
            Case "PurchaseOrder" : VchTypeNo = 13
            Case "GatePassOut" : VchTypeNo = 29
            Case "GatePassIn" : VchTypeNo = 28
            Case "MaterialReceipt" : VchTypeNo = 4
            Case "JobWorkTransfer" : VchTypeNo = 39
            Case "Purchase", "PurchaseTest" : VchTypeNo = 2
            Case "PurchaseReturn" : VchTypeNo = 10
            Case "Receipt" : VchTypeNo = 14
            Case "Payment" : VchTypeNo = 19
            Case "Journal" : VchTypeNo = 16
            Case "Contra" : VchTypeNo = 15
            Case "DebitNote" : VchTypeNo = 17
            Case "CreditNote" : VchTypeNo = 18
            Case "InternalChallanOut" : VchTypeNo = 40
            Case "InternalChallanIn" : VchTypeNo = 41
            Case "StockTransfer" : VchTypeNo = 5
            Case "StockJournal" : VchTypeNo = 8
            Case "Production" : VchTypeNo = 6
            Case "Unassemble" : VchTypeNo = 7
            Case "Indent" : VchTypeNo = 31
            Case "JobCardCreation" : VchTypeNo = 42
            Case "WorkOrder" : VchTypeNo = 30
            Case "PackingList" : VchTypeNo = 35
            Case "PStkVerification" : VchTypeNo = 36
            ' This Case sets no VchTypeNo, so after the popup closes the check below exits.
            Case "OpeningInfo"
                If Node.Name = "ListOpenInfoRef" Then MenuEnterClick(Node.Name) : Exit Sub ' the opening references' list
                ' Add and Modify pick the voucher type in frmOpenPendingRefPop: Add (Type 0) opens that voucher in its Opening
                ' series, Modify (Type 1) the list of its opening vouchers.
                Dim Pop As New frmOpenPendingRefPop
                ' Any leaf here other than AddOpenInfoRef, and other than the list leaf handled
                ' above, gets Type 1.
                Pop.Type = If(Node.Name = "AddOpenInfoRef", 0, 1)
                Pop.ShowDialog()
                Pop.Dispose()
        End Select
        ' Parents not listed above leave VchTypeNo at 0, so leaves such as separators open
        ' nothing.
        If VchTypeNo = 0 Then Exit Sub
        ' List is tested before Mod, so a name that both ends in List and contains Mod opens the
        ' list. The Contains test is case-sensitive.
        If Node.Name.EndsWith("List") Then
            MenuEnterClick(Node.Name)
        ElseIf Node.Name.Contains("Mod") Then
            Dim frm As New frmModifyVch
            ' The title comes from the parent's text: a parent shown as Sales gives "Select Sales
            ' to Modify".
            frm.KpBackScreen1.lblTitle.Text = "Select " & Node.Parent.Text & " to Modify"
            frm.MasterVchType = VchTypeNo
            frm.ShowDialog()
            frm.Dispose()
        Else
            ' The shared YesNoClick is set to 1 before the series menu opens, which overwrites any
            ' value left by an earlier dialog.
            YesNoClick = 1
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchTypeNo
            ' The leaf's name goes to the series menu along with the voucher type.
            frm.SelectedNodeText = Node.Name
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub


End Module
