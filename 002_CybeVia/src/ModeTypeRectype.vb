''' <summary>
''' Turns a voucher's type number plus its mode and type captions into a pair of record-type IDs
''' taken from the constants declared here. GetVchRectypeID joins the three inputs into one text key
''' and, for the open-work-order type, first rewrites that key. It then looks the key up in a single
''' Select Case whose labels are built from the same constants and from number literals. Each
''' matching branch fills a udtRectypeID: newRectypeID follows mainly the mode text, and
''' AdjRectypeID follows the "Against ..." part of the type text. For most Direct keys AdjRectypeID
''' repeats newRectypeID. The module holds no state, so calls can come in any order.
''' </summary>
Module ModeTypeRectype

    ''' <summary>
    ''' These are the record-type IDs that GetVchRectypeID returns. The select below also reuses
    ''' several of them only for their numbers, as Vchtype values inside the text keys. Changing a
    ''' value here therefore changes the key a Case label spells as well as the IDs returned:
    ''' RecTypeID_Del_AfterJobWork = 12 makes its labels read "12Fixed ModeDirect" and so on. The
    ''' values skip 13, 19, 22, 30 and 31. The bare literals 13, 30 and 31 in the select are Vchtype
    ''' numbers compared as text, not record types.
    ''' </summary>
    Public Const RecTypeID_SaleQuo_FixMode As Integer = 1
    Public Const RecTypeID_SaleQuo_OpenMode As Integer = 2
    Public Const RecTypeID_SaleOrd_FixMode As Integer = 3
    Public Const RecTypeID_SaleOrd_JobOrder As Integer = 4
    Public Const RecTypeID_SaleOrd_OpenMode As Integer = 5
    Public Const RecTypeID_Del_RGP As Integer = 6
    Public Const RecTypeID_Del_NRGP As Integer = 7
    Public Const RecTypeID_Del_SaleChallan As Integer = 8
    Public Const RecTypeID_Del_ChallanReversal As Integer = 9
    Public Const RecTypeID_Del_PurReturnChallan As Integer = 10
    Public Const RecTypeID_Del_ForJobWork As Integer = 11
    Public Const RecTypeID_Del_AfterJobWork As Integer = 12
    Public Const RecTypeID_Sales_FixMode As Integer = 14
    Public Const RecTypeID_SalesReturn_FixMode As Integer = 15
    Public Const RecTypeID_PurQuo_FixMode As Integer = 16
    Public Const RecTypeID_PurQuo_OpenMode As Integer = 17
    Public Const RecTypeID_PurOrd_FixMode As Integer = 18
    Public Const RecTypeID_PurOrd_JobOrder As Integer = 20
    Public Const RecTypeID_PurOrd_OpenMode As Integer = 21
    Public Const RecTypeID_MRN_RGP As Integer = 23
    Public Const RecTypeID_MRN_NRGP As Integer = 24
    Public Const RecTypeID_MRN_PurChallan As Integer = 25
    Public Const RecTypeID_MRN_ChallanReversal As Integer = 26
    Public Const RecTypeID_MRN_SaleReturnChallan As Integer = 27
    Public Const RecTypeID_MRN_RecForJobWork As Integer = 28
    Public Const RecTypeID_MRN_RecAfterJobWork As Integer = 29
    Public Const RecTypeID_Pur_FixMode As Integer = 32
    Public Const RecTypeID_PurReturn_FixMode As Integer = 33
    Public Const RecTypeID_StkTransfer_FixMode As Integer = 34
    Public Const RecTypeID_StkJournal_FixMode As Integer = 35
    Public Const RecTypeID_Production_FixMode As Integer = 36
    Public Const RecTypeID_Indent_InHouseRequisitions As Integer = 37
    Public Const RecTypeID_Indent_PurchaseRequisitions As Integer = 38
    Public Const RecTypeID_Indent_ProductionOrder As Integer = 39
    Public Const RecTypeID_JobWorkTransfer_FixMode As Integer = 40
    Public Const RecTypeID_JobCard_FixMode As Integer = 41
    Public Const RecTypeID_GatePassIN As Integer = 42
    Public Const RecTypeID_GatePassOUT As Integer = 43
    Public Const RecTypeID_IntChallanOut_StkTransfer As Integer = 44
    Public Const RecTypeID_IntChallanOut_Process As Integer = 45
    Public Const RecTypeID_IntChallanIN_StkTransfer As Integer = 46
    Public Const RecTypeID_IntChallanIN_Process As Integer = 47
    Public Const RecTypeID_IntChallanOut_Consumption As Integer = 48
    Public Const RecTypeID_PSTK_VERIFICATION As Integer = 49
    Public Const RecTypeID_StkTransfer_JobIssueDirect As Integer = 50
    Public Const RecTypeID_StkTransfer_JobIssueAgOpnJobCard As Integer = 51
    Public Const RecTypeID_StkJournal_AgainstOpnJobCard As Integer = 52
    Public Const RecTypeID_JobCardDirect As Integer = 53
    Public Const RecTypeID_JobCardAgainst As Integer = 54
    Public Const RecTypeID_PackList_FixedModeDirect As Integer = 55
    Public Const RecTypeID_PackList_FixedModeAgainstChallan As Integer = 56
    Public Const RecTypeID_PackList_FixedModeAgainstSales As Integer = 57
    Public Const RecTypeID_PackList_FixedModeAgainstOpenWorkOrder As Integer = 58
    Public Const RecTypeID_JOBWORKTransFixedModeAgainstJobWork As Integer = 59

    ''' <summary>
    ''' This is the result pair filled by GetVchRectypeID. As a value type it starts with both
    ''' fields at 0, and both stay 0 when no Case label equals the key.
    ''' </summary>
    Public Structure udtRectypeID
        ''' <summary>
        ''' This is the record type assigned to the voucher itself. Within one Vchtype group it is
        ''' driven mainly by the mode text: Vchtype 13 gives 18 for Fixed Mode, 21 for Open Mode and
        ''' 20 for Job Order.
        ''' </summary>
        Public newRectypeID As Integer
        ''' <summary>
        ''' This is the record type of the document named by the Type text, such as "Against Quote"
        ''' or "Against Challan". For Direct keys it repeats newRectypeID in every case except the
        ''' Vchtype 4 "Challan ReversalDirect" key.
        ''' </summary>
        Public AdjRectypeID As Integer
    End Structure

    ''' <summary>
    ''' Only the decimal text of Vchtype matters, since it is concatenated, not compared
    ''' numerically. Mode and Type default to empty, so a call that omits them builds a key like
    ''' "9", which no Case spells, and the result comes back as 0 and 0.
    ''' </summary>
    Public Function GetVchRectypeID(ByVal Vchtype As Long, Optional ByVal Mode As String = "", Optional ByVal Type As String = "") As udtRectypeID

        Dim strQry As String
        ' The parts are joined with no separator. Vchtype 9, Mode "Fixed Mode" and Type "Against
        ' Challan" give "9Fixed ModeAgainst Challan". Matching is on this exact text, so a caption
        ' with different spacing or spelling finds no Case and leaves both fields at 0.
        strQry = Vchtype & Mode & Type

        ' For Vchtype 11 or 6, the type "Against Open Work Order" drops the mode from the key.
        ' Every mode for Vchtype 11 then collapses to "11Against Open Work Order", which selects
        ' Adj 50 and new 6 further down. For Vchtype 6 the rewritten key "6Against Open Work
        ' Order" is not spelled by any Case label, so both fields stay 0.
        If Type = "Against Open Work Order" And (Vchtype = 11 Or Vchtype = 6) Then strQry = Vchtype & Type

        ' Select Case compares the key with each label from the top and runs only the first equal
        ' branch. Each label is itself a string concatenation, so label order matters only when
        ' two labels spell the same text. Every branch assigns to the function name, which serves
        ' as the returned structure.
        Select Case strQry
            'New Rectype ID =_MRN_ChallanReversal or Fixed Mode Direct
            Case RecTypeID_MRN_ChallanReversal & "Fixed ModeDirect"
                ' The key here is "26Fixed ModeDirect": 26 is the value of
                ' RecTypeID_MRN_ChallanReversal used as a Vchtype. The literal 1 assigned to both
                ' fields equals RecTypeID_SaleQuo_FixMode.
                GetVchRectypeID.newRectypeID = 1
                GetVchRectypeID.AdjRectypeID = 1
                'New Rectype ID =_Del_AfterJobWork() or Fixed Mode Direct
            Case RecTypeID_Del_AfterJobWork & "Fixed ModeDirect"
                ' Vchtype 12, the value of RecTypeID_Del_AfterJobWork, covers the sales-order
                ' keys. The mode picks new 3, 5 or 4. The quote type picks Adj 1 for Against Quote
                ' or 2 for Against Open Quote; for example, "12Open ModeAgainst Quote" gives Adj 1
                ' and new 5.
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_FixMode
            Case RecTypeID_Del_AfterJobWork & "Fixed ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_FixMode
            Case RecTypeID_Del_AfterJobWork & "Open ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_OpenMode
                '_Del_AfterJobWork() or Open Mode Direct
            Case RecTypeID_Del_AfterJobWork & "Open ModeDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_OpenMode

                '_MRN_ChallanReversal() or Open Mode Direct
            Case RecTypeID_MRN_ChallanReversal & "Open ModeDirect"
                ' The key "26Open ModeDirect" sets both fields to 2, the open-mode counterpart of
                ' the fixed-mode 26 key above.
                GetVchRectypeID.newRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode

                '_Del_AfterJobWork() or Job Order Direct
            Case RecTypeID_Del_AfterJobWork & "Job OrderDirect"
                ' Every Job Order key for Vchtype 12 sets new to 4. Direct repeats 4 in Adj, while
                ' the two quote keys send Adj to 1 or 2.
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_JobOrder
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_JobOrder
            Case RecTypeID_Del_AfterJobWork & "Job OrderAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_JobOrder
            Case RecTypeID_Del_AfterJobWork & "Job OrderAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_JobOrder
            ' These complete the grid for Vchtype 12: each of the three modes has its own label
            ' for Direct, Against Quote and Against Open Quote, nine labels in all.
            Case RecTypeID_Del_AfterJobWork & "Fixed ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_FixMode
            Case RecTypeID_Del_AfterJobWork & "Open ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_SaleOrd_OpenMode


                '_MRN_SaleReturnChallan() or fixed mode direct
            Case RecTypeID_MRN_SaleReturnChallan & "Fixed ModeDirect"
                ' Vchtype 27, the value of RecTypeID_MRN_SaleReturnChallan, yields
                ' purchase-quotation record types. This key gives 16 for Fixed Mode, and its Open
                ' Mode key further down gives 17.
                GetVchRectypeID.newRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode

            ' Vchtype 13 covers purchase orders. New is 18, 21 or 20 depending on the mode, while
            ' Adj follows the source document; for example, "13Open ModeAgainst Requisition" gives
            ' Adj 38 and new 21.
            Case 13 & "Fixed ModeDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode
            Case 13 & "Fixed ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode
            Case 13 & "Fixed ModeAgainst Requisition"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_PurchaseRequisitions
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode
            Case 13 & "Open ModeAgainst Requisition"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_PurchaseRequisitions
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_OpenMode
            Case 13 & "Open ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_OpenMode
            Case 13 & "Open ModeDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_OpenMode

            ' The Job Order keys for Vchtype 13 set new to 20. Adj is 20 when Direct, 16 against a
            ' quote and 17 against an open quote.
            Case 13 & "Job OrderDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_JobOrder
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_JobOrder
            Case 13 & "Job OrderAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_JobOrder
            Case 13 & "Job OrderAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_JobOrder

            ' Against Order and Against Open Order point Adj at the sales-order record types 3 and
            ' 5, while new stays 18.
            Case 13 & "Fixed ModeAgainst Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode
            Case 13 & "Fixed ModeAgainst Open Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode


                '_MRN_SaleReturnChallan() or open mode direct
            Case RecTypeID_MRN_SaleReturnChallan & "Open ModeDirect"
                ' The second Vchtype 27 key, "27Open ModeDirect", sets both fields to 17.
                GetVchRectypeID.newRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode

            ' These two Vchtype 13 labels sit apart from the rest of their group. Their text
            ' differs from every earlier label, so they are still reached, giving Adj 17 with new
            ' 18 or 21.
            Case 13 & "Fixed ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_FixMode
            Case 13 & "Open ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_PurOrd_OpenMode

                '_Sales () or _Fixed Mode Direct 
            Case 9 & "Fixed ModeDirect"
                ' Every Vchtype 9 key sets new to 14. Adj names the source: 1 or 2 for quotes, 3
                ' or 5 for orders, 8 for a challan and 55 for packing.
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Sales_FixMode
            Case 9 & "Fixed ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode
            Case 9 & "Fixed ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode
            Case 9 & "Fixed ModeAgainst Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode
            Case 9 & "Fixed ModeAgainst Open Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode

            Case 9 & "Fixed ModeAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_SaleChallan
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode

            ' These two job-work keys differ only in mode text and give different Adj values:
            ' "Issued after Job Work" gives 28, and "Fixed Mode" gives 12.
            Case 9 & "Issued after Job WorkAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecForJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode
            Case 9 & "Fixed ModeAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_AfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode

            Case 9 & "Fixed ModeAgainst Packing"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PackList_FixedModeDirect
                GetVchRectypeID.newRectypeID = RecTypeID_Sales_FixMode

                '_Purchase() or Fixed Mode
            Case 2 & "Fixed ModeDirect"
                ' Every Vchtype 2 key sets new to 32. Adj follows the source: 16 or 17 for quotes,
                ' 18 or 21 for orders, 38 for a requisition and 25 for a challan.
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Pur_FixMode
            Case 2 & "Fixed ModeAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode
            Case 2 & "Fixed ModeAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode
            Case 2 & "Fixed ModeAgainst Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode
            Case 2 & "Fixed ModeAgainst Open Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode

            Case 2 & "Fixed ModeAgainst Requisition"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_PurchaseRequisitions
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode

            Case 2 & "Fixed ModeAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_PurChallan
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode

            ' Both job keys, "Fixed ModeAgainst Job Charges" and "Received after Job WorkAgainst
            ' Job Work", map to the same pair: Adj 29 and new 32.
            Case 2 & "Fixed ModeAgainst Job Charges"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecAfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode
            Case 2 & "Received after Job WorkAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecAfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Pur_FixMode

            ' Vchtype 11, the value of RecTypeID_Del_ForJobWork, covers outgoing delivery kinds,
            ' and here the Mode text names the kind. In most keys new follows it: 6 for RGP, 7 for
            ' NRGP, 8 for a sales challan, 9 for a reversal, 10 for a purchase-return challan, and
            ' 11 or 12 for job work.
            Case RecTypeID_Del_ForJobWork & "RGP - Returnable GoodsDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_RGP
                GetVchRectypeID.newRectypeID = RecTypeID_Del_RGP
            ' An RGP delivery against an RGP receipt points Adj at 23. The Vchtype 4 key "Against
            ' RGP Out" mirrors this by pointing back at 6.
            Case RecTypeID_Del_ForJobWork & "RGP - Returnable GoodsAgainst RGP In"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RGP
                GetVchRectypeID.newRectypeID = RecTypeID_Del_RGP
            Case RecTypeID_Del_ForJobWork & "NRGP - Non Returnable GoodsDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_NRGP
                GetVchRectypeID.newRectypeID = RecTypeID_Del_NRGP
            ' Against Work Order sets new to 7 and Adj to 41, rather than the 11 that the other
            ' Issued for Job Work keys use.
            Case RecTypeID_Del_ForJobWork & "Issued for Job WorkAgainst Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Del_NRGP
            ' Sales challans keep new at 8 and take Adj from the source: 1 or 2 for quotes, 3 or 5
            ' for orders.
            Case RecTypeID_Del_ForJobWork & "Sales ChallanDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_SaleChallan
                GetVchRectypeID.newRectypeID = RecTypeID_Del_SaleChallan

            Case RecTypeID_Del_ForJobWork & "Sales ChallanAgainst Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Del_SaleChallan
            Case RecTypeID_Del_ForJobWork & "Sales ChallanAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Del_SaleChallan
            Case RecTypeID_Del_ForJobWork & "Sales ChallanAgainst Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_Del_SaleChallan
            Case RecTypeID_Del_ForJobWork & "Sales ChallanAgainst Open Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_Del_SaleChallan
            Case RecTypeID_Del_ForJobWork & "Challan ReversalDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_ChallanReversal
                GetVchRectypeID.newRectypeID = RecTypeID_Del_ChallanReversal
            ' A challan reversal against a challan takes Adj 25, the purchase-challan type. The
            ' Vchtype 4 reversal keys take the sales-challan type 8 instead.
            Case RecTypeID_Del_ForJobWork & "Challan ReversalAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_PurChallan
                GetVchRectypeID.newRectypeID = RecTypeID_Del_ChallanReversal

            Case RecTypeID_Del_ForJobWork & "Purchase Return ChallanDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_PurReturnChallan
                GetVchRectypeID.newRectypeID = RecTypeID_Del_PurReturnChallan
            Case RecTypeID_Del_ForJobWork & "Issued for Job WorkDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_ForJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Del_ForJobWork
            ' Issued for Job Work against a job order points Adj at 20, the purchase job order.
            ' The Issued after Job Work key against a job order, below, points at 4, the sales job
            ' order.
            Case RecTypeID_Del_ForJobWork & "Issued for Job WorkAgainst Job Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_JobOrder
                GetVchRectypeID.newRectypeID = RecTypeID_Del_ForJobWork

            Case RecTypeID_Del_ForJobWork & "Issued after Job WorkDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_AfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Del_AfterJobWork
            Case RecTypeID_Del_ForJobWork & "Issued after Job WorkAgainst Job Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_JobOrder
                GetVchRectypeID.newRectypeID = RecTypeID_Del_AfterJobWork

            ' Issued after Job Work against job work points Adj at 28, the incoming
            ' received-for-job-work type.
            Case RecTypeID_Del_ForJobWork & "Issued after Job WorkAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecForJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_Del_AfterJobWork

            ' All three Vchtype 11 Open Work Order labels give the same pair: Adj 50 and new 6.
            Case RecTypeID_Del_ForJobWork & "RGP - Returnable GoodsAgainst Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_Del_RGP

            Case RecTypeID_Del_ForJobWork & "Issued after Job WorkAgainst Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_Del_RGP
            ' This bare label, with no mode text, is exactly the key that the rewrite before the
            ' select produces for Vchtype 11.
            Case RecTypeID_Del_ForJobWork & "Against Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_Del_RGP

            ' Vchtype 4 mirrors the delivery group on the receiving side, and in every key new
            ' follows the mode text: 23 for RGP, 24 for NRGP, 25 for a purchase challan, 26 for a
            ' reversal, 27 for a sales-return challan, and 28 or 29 for job work.
            Case 4 & "RGP - Returnable GoodsDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RGP
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RGP
            Case 4 & "RGP - Returnable GoodsAgainst RGP Out"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_RGP
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RGP
            Case 4 & "NRGP - Non Returnable GoodsDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_NRGP
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_NRGP
            Case 4 & "Received after Job WorkAgainst Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecAfterJobWork
            Case 4 & "Purchase ChallanDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_PurChallan
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan
            ' Purchase challans can follow quotes (16 or 17), orders (18 or 21) or a requisition
            ' (38). Each of these keys keeps new at 25.
            Case 4 & "Purchase ChallanAgainst Quote"

                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan
            Case 4 & "Purchase ChallanAgainst Open Quote"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurQuo_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan
            Case 4 & "Purchase ChallanAgainst Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_FixMode
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan
            Case 4 & "Purchase ChallanAgainst Open Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_OpenMode
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan
            Case 4 & "Purchase ChallanAgainst Requisition"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_PurchaseRequisitions
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_PurChallan


            ' The Direct and Against Job Work keys for Received after Job Work both give 29 in
            ' both fields.
            Case 4 & "Received after Job WorkDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecAfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecAfterJobWork
            Case 4 & "Received after Job WorkAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecAfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecAfterJobWork
            ' Received after Job Work against a job order points Adj at 11, the outgoing job-work
            ' delivery type. Received for Job Work against a job order points at 4 instead.
            Case 4 & "Received after Job WorkAgainst Job Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_ForJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecAfterJobWork
            Case 4 & "Received for Job WorkDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecForJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecForJobWork
            Case 4 & "Received for Job WorkAgainst Job Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_JobOrder
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_RecForJobWork

            ' Both Challan Reversal keys give the same pair, Adj 8 and new 26, so here the Direct
            ' key does not repeat new in Adj.
            Case 4 & "Challan ReversalDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_SaleChallan
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_ChallanReversal
            Case 4 & "Challan ReversalAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_SaleChallan
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_ChallanReversal
            Case 4 & "Sales Return ChallanDirect"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_SaleReturnChallan
                GetVchRectypeID.newRectypeID = RecTypeID_MRN_SaleReturnChallan

                '_SalesReturn () or fixed mode direct 
            Case 3 & "Fixed ModeDirect"
                ' Vchtype 3 gives new 15. Against a challan, Adj is 27, the sales-return challan
                ' type produced by the Vchtype 4 group.
                GetVchRectypeID.newRectypeID = RecTypeID_SalesReturn_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SalesReturn_FixMode
            Case 3 & "Fixed ModeAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_SaleReturnChallan
                GetVchRectypeID.newRectypeID = RecTypeID_SalesReturn_FixMode

                '_PurchaseReturn () or fixed mode direct
            Case RecTypeID_Del_PurReturnChallan & "Fixed ModeDirect"
                ' Vchtype 10, the value of RecTypeID_Del_PurReturnChallan, gives new 33, with Adj
                ' 10 when the voucher is against a challan.
                GetVchRectypeID.newRectypeID = RecTypeID_PurReturn_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurReturn_FixMode
            Case RecTypeID_Del_PurReturnChallan & "Fixed ModeAgainst Challan"
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_PurReturnChallan
                GetVchRectypeID.newRectypeID = RecTypeID_PurReturn_FixMode
                '_Stock Transfer() or fixed mode direct
            Case 5 & "Fixed ModeDirect"
                ' For Vchtype 5, new is 34 for every Fixed Mode key and for Job Issue against an
                ' indent. Adj is 37 for either indent key, 41 for a work order, and 3 or 5 for
                ' orders.
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_FixMode
            Case 5 & "Fixed ModeAgainst Indent"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_InHouseRequisitions
            Case 5 & "Job IssueAgainst Indent"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_InHouseRequisitions
            Case 5 & "Fixed ModeAgainst Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
            Case 5 & "Fixed ModeAgainst Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
            Case 5 & "Fixed ModeAgainst Open Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode
            ' Job Issue keys without an indent get their own types. Direct gives 50 for both
            ' fields, and Against Open Work Order gives new 51 with Adj 50.
            Case 5 & "Job IssueDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
            Case 5 & "Job IssueAgainst Open Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkTransfer_JobIssueAgOpnJobCard
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect

                '_Stock Journal() or fixed mode direct
            Case 8 & "Fixed ModeDirect"
                ' For Vchtype 8, new is 35 except against an open work order, which gives new 52
                ' and Adj 50. The "Bundle Stk.Jrnl" type has no Against prefix and repeats 35 in
                ' Adj.
                GetVchRectypeID.newRectypeID = RecTypeID_StkJournal_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkJournal_FixMode
            ' Against Production Order points Adj at 39 and Against Work Order at 41, the same
            ' sources the Vchtype 6 keys use.
            Case 8 & "Fixed ModeAgainst Production Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkJournal_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_ProductionOrder
            Case 8 & "Fixed ModeAgainst Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkJournal_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
            Case 8 & "Fixed ModeAgainst Open Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_StkJournal_AgainstOpnJobCard
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
            Case 8 & "Fixed ModeBundle Stk.Jrnl"
                GetVchRectypeID.newRectypeID = RecTypeID_StkJournal_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkJournal_FixMode

                '_Production() or fixed mode direct
            Case 6 & "Fixed ModeDirect"
                ' Every Vchtype 6 label uses Fixed Mode and gives new 36. Adj is 39 for a
                ' production order, 41 for a work order, and 3 or 5 for orders.
                GetVchRectypeID.newRectypeID = RecTypeID_Production_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Production_FixMode
            Case 6 & "Fixed ModeAgainst Production Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Production_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_ProductionOrder
            Case 6 & "Fixed ModeAgainst Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Production_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
            Case 6 & "Fixed ModeAgainst Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Production_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
            Case 6 & "Fixed ModeAgainst Open Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Production_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode

                '_In-House Requisitions 
            Case 31 & "In-House RequisitionsDirect"
                ' Vchtype 31 covers indents, with the Mode text naming the kind: 37 for in-house,
                ' 38 for purchase and 39 for a production order.
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_InHouseRequisitions
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_InHouseRequisitions
            ' An in-house requisition against an open work order keeps new at 37 and points Adj at
            ' 50.
            Case 31 & "In-House RequisitionsAgainst Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_InHouseRequisitions

                '_Purchase  Requisitions
            Case 31 & "Purchase RequisitionsDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_PurchaseRequisitions
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_PurchaseRequisitions

                'Production Order 
            Case 31 & "Production OrderDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_ProductionOrder
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_ProductionOrder
            ' Production orders raised against orders point Adj at the sales-order types 3 or 5
            ' while keeping new at 39.
            Case 31 & "Production OrderAgainst Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_ProductionOrder
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode
            Case 31 & "Production OrderAgainst Open Order"
                GetVchRectypeID.newRectypeID = RecTypeID_Indent_ProductionOrder
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_OpenMode

                '_Job Work Transfer() or fixed mode direct
            Case 39 & "Fixed ModeDirect"
                ' Vchtype 39 is written here as a literal, and both keys give 40 for both fields,
                ' even Against Job Order. The last label in the select, built from
                ' RecTypeID_Indent_ProductionOrder, also spells Vchtype 39.
                GetVchRectypeID.newRectypeID = RecTypeID_JobWorkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobWorkTransfer_FixMode
            Case 39 & "Fixed ModeAgainst Job Order"
                GetVchRectypeID.newRectypeID = RecTypeID_JobWorkTransfer_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobWorkTransfer_FixMode

                '_Job Card Fixed Mode Direct/Against
            Case 30 & "Fixed ModeDirect"
                ' Vchtype 30 has only this one key, which gives 41 for both fields.
                GetVchRectypeID.newRectypeID = RecTypeID_JobCard_FixMode
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCard_FixMode
            ' Vchtype 28, the value of RecTypeID_MRN_RecForJobWork, yields gate pass in (42).
            ' Against an order, Adj is 18.
            Case RecTypeID_MRN_RecForJobWork & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassIN
                GetVchRectypeID.AdjRectypeID = RecTypeID_GatePassIN

            Case RecTypeID_MRN_RecForJobWork & "Fixed ModeAgainst Order"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassIN
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurOrd_FixMode

            ' Vchtype 29, the value of RecTypeID_MRN_RecAfterJobWork, yields gate pass out (43).
            ' The later keys take Adj from Type text with no Against prefix: Sales gives 14,
            ' Delivery Note gives 6 and Purchase Return gives 33.
            Case RecTypeID_MRN_RecAfterJobWork & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassOUT
                GetVchRectypeID.AdjRectypeID = RecTypeID_GatePassOUT

            Case RecTypeID_MRN_RecAfterJobWork & "Fixed ModeSales"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassOUT
                GetVchRectypeID.AdjRectypeID = RecTypeID_Sales_FixMode

            Case RecTypeID_MRN_RecAfterJobWork & "Fixed ModeDelivery Note"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassOUT
                GetVchRectypeID.AdjRectypeID = RecTypeID_Del_RGP

            Case RecTypeID_MRN_RecAfterJobWork & "Fixed ModePurchase Return"
                GetVchRectypeID.newRectypeID = RecTypeID_GatePassOUT
                GetVchRectypeID.AdjRectypeID = RecTypeID_PurReturn_FixMode

            ' Vchtype 40, the value of RecTypeID_JobWorkTransfer_FixMode, yields outgoing internal
            ' challans. Fixed Mode gives 44, Job Issue gives 45 and Fixed ModeConsumption gives
            ' 48. Against Open Work Order sets Adj to 50 and Against Indent sets it to 37, while
            ' new still follows the mode.
            Case RecTypeID_JobWorkTransfer_FixMode & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_StkTransfer
                GetVchRectypeID.AdjRectypeID = RecTypeID_IntChallanOut_StkTransfer

            Case RecTypeID_JobWorkTransfer_FixMode & "Job IssueDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_Process
                GetVchRectypeID.AdjRectypeID = RecTypeID_IntChallanOut_Process

            Case RecTypeID_JobWorkTransfer_FixMode & "Fixed ModeConsumption"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_Consumption
                GetVchRectypeID.AdjRectypeID = RecTypeID_IntChallanOut_Consumption

            Case RecTypeID_JobWorkTransfer_FixMode & "Fixed ModeAgainst Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_StkTransfer
            Case RecTypeID_JobWorkTransfer_FixMode & "Job IssueAgainst Open Work Order"
                GetVchRectypeID.AdjRectypeID = RecTypeID_StkTransfer_JobIssueDirect
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_Process
            Case RecTypeID_JobWorkTransfer_FixMode & "Fixed ModeAgainst Indent"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_StkTransfer
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_InHouseRequisitions
            Case RecTypeID_JobWorkTransfer_FixMode & "Job IssueAgainst Indent"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanOut_Process
                GetVchRectypeID.AdjRectypeID = RecTypeID_Indent_InHouseRequisitions

            ' Vchtype 41, the value of RecTypeID_JobCard_FixMode, yields incoming internal
            ' challans, each pointing Adj at its outgoing counterpart: new 46 against 44, and new
            ' 47 against 45.
            Case RecTypeID_JobCard_FixMode & "Fixed ModeAgainst Stock Transfer"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanIN_StkTransfer
                GetVchRectypeID.AdjRectypeID = RecTypeID_IntChallanOut_StkTransfer

            Case RecTypeID_JobCard_FixMode & "Fixed ModeAgainst Process Transfer"
                GetVchRectypeID.newRectypeID = RecTypeID_IntChallanIN_Process
                GetVchRectypeID.AdjRectypeID = RecTypeID_IntChallanOut_Process

            ' Vchtype 36, the value of RecTypeID_Production_FixMode, has a single key that gives
            ' 49 for both fields.
            Case RecTypeID_Production_FixMode & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_PSTK_VERIFICATION
                GetVchRectypeID.AdjRectypeID = RecTypeID_PSTK_VERIFICATION

            ' Vchtype 42, the value of RecTypeID_GatePassIN, always yields new 53. Adj is 3 for an
            ' order, 4 for a job order and 28 for Job Work In.
            Case RecTypeID_GatePassIN & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_JobCardDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_JobCardDirect

            Case RecTypeID_GatePassIN & "Fixed ModeAgainst Order"
                GetVchRectypeID.newRectypeID = RecTypeID_JobCardDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_FixMode

            Case RecTypeID_GatePassIN & "Fixed ModeAgainst Job Order"
                GetVchRectypeID.newRectypeID = RecTypeID_JobCardDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_SaleOrd_JobOrder

            Case RecTypeID_GatePassIN & "Fixed ModeAgainst Job Work In"
                GetVchRectypeID.newRectypeID = RecTypeID_JobCardDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecForJobWork

            ' Vchtype 35, the value of RecTypeID_StkJournal_FixMode, always gives new 55 and moves
            ' the source into Adj: 56 for a challan, 57 for sales and 58 for an open work order.
            Case RecTypeID_StkJournal_FixMode & "Fixed ModeDirect"
                GetVchRectypeID.newRectypeID = RecTypeID_PackList_FixedModeDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_PackList_FixedModeDirect

            Case RecTypeID_StkJournal_FixMode & "Fixed ModeAgainst Challan"
                GetVchRectypeID.newRectypeID = RecTypeID_PackList_FixedModeDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_PackList_FixedModeAgainstChallan

            Case RecTypeID_StkJournal_FixMode & "Fixed ModeAgainst Sales"
                GetVchRectypeID.newRectypeID = RecTypeID_PackList_FixedModeDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_PackList_FixedModeAgainstSales

            Case RecTypeID_StkJournal_FixMode & "Fixed ModeAgainst Open Work Order"
                GetVchRectypeID.newRectypeID = RecTypeID_PackList_FixedModeDirect
                GetVchRectypeID.AdjRectypeID = RecTypeID_PackList_FixedModeAgainstOpenWorkOrder

            ' The key "39Fixed ModeAgainst Job Work" gives new 59 and Adj 29. The 39 is the value
            ' of RecTypeID_Indent_ProductionOrder, so this label joins the literal Vchtype 39 keys
            ' above, not the Vchtype 31 indent keys.
            Case RecTypeID_Indent_ProductionOrder & "Fixed ModeAgainst Job Work"
                GetVchRectypeID.AdjRectypeID = RecTypeID_MRN_RecAfterJobWork
                GetVchRectypeID.newRectypeID = RecTypeID_JOBWORKTransFixedModeAgainstJobWork

        End Select

    End Function

End Module
