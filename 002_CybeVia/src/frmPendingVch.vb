' Shows a checkbox list of vouchers or job IDs that still carry an open balance. The SQL is built
' from public fields the caller sets (Vchtype, RectypeID, PartyCode, tmpDate, tmpProcess,
' openVchType, tmpPartyGrp), so these must hold their values before any Pending_ builder runs.
' Each builder resets ListPendingVch's columns, picks one query from those fields and the
' GlobalConstant settings, runs it through C_EQ.RunSqlQueryReturn, and adds a row per record that
' has a vchno, with the vchcode in the row's Tag. Saving joins the checked Tags into TextBox1.Text
' after a leading -11 and sets YesNoClick to 1. Escape, the close label and Quit set it to 0.
Option Explicit On

Imports ADODB
Public Class frmPendingVch

    ''' <summary>
    ''' Voucher type being worked in. The quotation, order, challan and jobwork-sales builders test
    ''' it, alone or together with RectypeID, to choose which query to build.
    ''' </summary>
    Public Vchtype As Long
    ''' <summary>
    ''' Spliced straight into the SQL text as a number. Branches that use it keep only rows whose
    ''' partycode equals it, and selectedPartyQry widens it to every party sharing its master1 v38
    ''' value.
    ''' </summary>
    Public PartyCode As Long
    Public PickOrdQuatChallan As Integer
    Private SelectedVchcode As String
    ''' <summary>
    ''' Cut-off date, passed through KP_DateQry into the SQL. Job-card material receipt and issue
    ''' keep DueDate on or before it; stock transfer and journal keep DueDate on or after it.
    ''' Quotation and order lists use it as dated&lt;= when a show-pending-till-date setting is on.
    ''' </summary>
    Public tmpDate As Date
    ''' <summary>
    ''' Compared with 1, 3 and 4 inside the quotation and order builders. 4 applies the party-list
    ''' settings, while 3 and 1 restrict the list to PartyCode.
    ''' </summary>
    Public openVchType As Integer
    ''' <summary>
    ''' Compared with master1.parentgrp when a PartyList setting equals 1, so every party under that
    ''' group contributes rows.
    ''' </summary>
    Public tmpPartyGrp As Long
    Public tmpPartySaleman As Long
    ''' <summary>
    ''' Value placed inside v4 in(...). Material receipt and issue drop the v4 condition when it is
    ''' 0. Stock transfer and journal always apply it, so there 0 matches only v4 = 0.
    ''' </summary>
    Public tmpProcess As Long
    ''' <summary>
    ''' Record type that chooses the query branch in every builder and, for quotations and orders,
    ''' the wording of the first column header.
    ''' </summary>
    Public RectypeID As Integer

    ''' <summary>
    ''' Attaches frmPendingVch_Load to the Load event with AddHandler rather than a Handles clause;
    ''' InitializeComponent runs first so the controls it creates already exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmPendingVch_Load
    End Sub

    ''' <summary>
    ''' F2 behaves like the save button: cmdSave_Click builds TextBox1.Text from the checked rows,
    ''' sets YesNoClick to 1 and closes. Escape only sets YesNoClick to 0 and closes, leaving
    ''' TextBox1 as it was.
    ''' </summary>
    Private Sub frmPendingVch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0

            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            YesNoClick = 1
            ' The KeyEventArgs is passed on as cmdSave_Click's EventArgs; that handler reads
            ' neither sender nor e.
            cmdSave_Click(sender, e)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Lists each job-card voucher that has at least one vchitemref row with vchtype 30, rectype
    ''' 41, method 1, v5 of 2 or 3, t3 other than '1', v6 = 1 and DueDate on or before tmpDate. The
    ''' v4 test applies only when tmpProcess is nonzero.
    ''' </summary>
    Private Sub Pending_JobCard_MaterialReceipt()

        ' Columns are cleared along with items because other builders use a third column or a
        ' different header; without this the earlier layout would stay on screen.
        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Vch.No", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ' The checkboxes are what cmdSave_Click reads: a row's Checked state decides whether its
        ' Tag joins the result.
        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        ' Fields(2) has three slots, 0 to 2; this two-column list fills only the first two.
        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim rsEntry As New ADODB.Recordset
        Dim tmpProcess_qry As String = ""

        ' Example: tmpProcess 0 gives a blank fragment, so no v4 test is applied. tmpProcess 7
        ' gives " v4 in(7) and ", which must end with and because the next fragment begins with
        ' the v5 test.
        If tmpProcess = 0 Then
            tmpProcess_qry = "  "
        Else
            tmpProcess_qry = " v4 in(" & tmpProcess & ") and "
        End If

        ' The inner query picks qualifying vchcodes. The outer query groups by vchcode, vchno and
        ' dated, so a voucher with several matching item rows appears once. Example: voucher 120
        ' with three matching rows becomes a single list row.
        mstock = "select vchcode ,vchno ,dated from vchitemref as v where vchcode in ("
        ' tmpProcess_qry sits between where and the v5 test; the spaces around it keep the SQL
        ' well-formed when it is blank.
        mstock = mstock & " select vchcode from vchitemref where " & tmpProcess_qry & " "
        mstock = mstock & " v5 in (2,3) and t3 <> '1' and v6 = 1 and rectype=41  and  DueDate<= " & KP_DateQry(tmpDate, 0) & "  and vchtype=30 and method=1) group by vchcode ,vchno ,dated"

        ' The recordset is read forward, one record at a time, until EOF; an empty result leaves
        ' the list with headers only.
        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            ' Records with a null vchno are skipped, so a voucher without a number never reaches
            ' the list or the saved result.
            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                ' The Dated column shows the text SetDate_2_RomanNepali returns for the stored
                ' date, not the raw value.
                Fields(1) = SetDate_2_RomanNepali((rsEntry.Fields("Dated").Value))

                Dim itmx As New ListViewItem(Fields)
                ' Tag holds the vchcode, not the displayed vchno; cmdSave_Click concatenates these
                ' Tags, so the result carries voucher codes.
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop
        ' Width is fixed at 500 and the close label is placed flush with the right edge. With a
        ' 40-wide lblClose it sits at Left 460 and lblTitle becomes 440 wide, leaving a 20-pixel
        ' gap before the label.
        Me.Width = 500
        lblClose.Left = Me.Width - lblClose.Width
        lblTitle.Width = lblClose.Left - 20
        ListPendingVch.Width = 440


    End Sub
    ''' <summary>
    ''' Same two-column list as the material receipt, for vouchers having rows with v5 of 1 or 3,
    ''' partycode equal to PartyCode, v6 = 2, rectype 41, vchtype 30, method 1 and DueDate on or
    ''' after tmpDate.
    ''' </summary>
    Private Sub Pending_JobCard_StockTransfer()

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Vch.No", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim rsEntry As New ADODB.Recordset

        mstock = "select vchcode ,vchno ,dated from vchitemref as v where vchcode in ("
        ' tmpProcess is inserted unconditionally here; with 0 the test becomes v4 in(0).
        mstock = mstock & " select vchcode from vchitemref where v4 in(" & tmpProcess & ") and "
        mstock = mstock & " v5 in(1,3) and partycode= " & PartyCode & "  and v6=2 and rectype=41  and  DueDate>= " & KP_DateQry(tmpDate, 0) & "  and vchtype=30 and method=1) group by vchcode ,vchno ,dated"

        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali((rsEntry.Fields("Dated").Value))

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop
        Me.Width = 500
        lblClose.Left = Me.Width - lblClose.Width
        lblTitle.Width = lblClose.Left - 20
        ListPendingVch.Width = 440


    End Sub
    ''' <summary>
    ''' Same query as the stock transfer list except that no partycode condition is applied, so
    ''' matching vouchers of every party are listed.
    ''' </summary>
    Private Sub Pending_JobCard_StockJournal()

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Vch.No", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim rsEntry As New ADODB.Recordset

        mstock = "select vchcode ,vchno ,dated from vchitemref as v where vchcode in ("
        mstock = mstock & " select vchcode from vchitemref where v4 in(" & tmpProcess & ") and "
        mstock = mstock & " v5 in(1,3) and  v6=2 and rectype=41  and  DueDate>= " & KP_DateQry(tmpDate, 0) & "  and vchtype=30 and method=1) group by vchcode ,vchno ,dated"

        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            If IsDBNull((rsEntry.Fields("vchno").Value)) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali((rsEntry.Fields("Dated").Value))

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop
        Me.Width = 500
        lblClose.Left = Me.Width - lblClose.Width
        lblTitle.Width = lblClose.Left - 20
        ListPendingVch.Width = 440


    End Sub
    ''' <summary>
    ''' Mirrors the material receipt query with v6 = 2 instead of 1. Both keep DueDate on or before
    ''' tmpDate and drop the v4 test when tmpProcess is 0.
    ''' </summary>
    Private Sub Pending_JobCard_MaterialIssue()

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Vch.No", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim rsEntry As New ADODB.Recordset
        Dim tmpProcess_qry As String = ""

        If tmpProcess = 0 Then
            tmpProcess_qry = "  "
        Else
            tmpProcess_qry = " v4 in(" & tmpProcess & ") and "
        End If

        mstock = "select vchcode ,vchno ,dated from vchitemref as v where vchcode in ("
        ' tmpProcess_qry supplies its own trailing and, so nothing is added between it and the v5
        ' condition.
        mstock = mstock & " select vchcode from vchitemref where  " & tmpProcess_qry & ""
        mstock = mstock & " v5 in(2,3) and t3<>'1' and v6=2 and rectype=41  and  DueDate<= " & KP_DateQry(tmpDate, 0) & "  and vchtype=30 and method=1) group by vchcode ,vchno ,dated"

        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop
        Me.Width = 500
        lblClose.Left = Me.Width - lblClose.Width
        lblTitle.Width = lblClose.Left - 20
        ListPendingVch.Width = 440


    End Sub
    ''' <summary>
    ''' Lists job IDs from TrackFinishGoods that still have a positive summed v1 for PartyCode,
    ''' alongside the voucher number and date taken from the job's method 1 entry.
    ''' </summary>
    Private Sub Pending_FinishGoods(ByVal mastercode As Long)

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ' Only this builder shows three columns, so Fields(2) is filled below with the date.
        ListPendingVch.Columns.Add("Job ID", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Vch.No", 100, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim rsEntry As New ADODB.Recordset


        ' Only RectypeID 11, 28, 12 and 29 have a query here. For 11, v1 is cast to decimal and
        ' summed per Jobid, Dated and PartyCode over RecType 29 rows. Groups with a positive total
        ' survive, and the first method 1 row of the same job and party supplies vchcode and
        ' Dated.
        If RectypeID = 11 Then
            mstock = "select jobid,vchcode,Dated,(select top 1 vchno from tran1 as t where t.vchcode = b.vchcode) as vchno from (select sum(CAST((v1) AS decimal)) as MQ,JobId, " & _
                                         "(select top 1 vchcode from TrackFinishGoods where method = 1 and  Jobid = v.Jobid and PartyCode = v.PartyCode ) as vchcode , " & _
                                         "(select top 1 Dated from TrackFinishGoods where method = 1 and  Jobid = v.Jobid and PartyCode = v.PartyCode ) as Dated " & _
                                         "from TrackFinishGoods as v " & _
                                         "where PartyCode = " & PartyCode & " " & _
                                         "and RecType = 29 " & _
                                         "  group by Jobid,Dated,PartyCode having sum(CAST((v1) AS decimal)) <> 0 and sum(CAST((v1) AS decimal)) > 0) as b group by vchcode,jobid,Dated"
        ElseIf RectypeID = 28 Then
            ' For 28, v1 is summed per JobId, PartyCode and refcode over RecType 28, 24 and 23
            ' rows. vchcode and Dated come from that refcode's method 1 row with rectype 28, and
            ' vchno is looked up in tran1 by vchcode. Example: 10, -4 and -6 for one refcode total
            ' 0 and drop out; 10 and -4 leave 6 and stay.
            mstock = "select *, (select top 1 vchno from tran1 as t where t.vchcode = m.vchcode) as vchno " & _
                "from (select JobId,vchcode,Dated from(" & _
                        " select sum(v1) as MQ,JobId,PartyCode " & _
                            ",(select top 1 vchcode from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype = 28) as vchcode " & _
                            ",(select top 1 Dated from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype = 28) as Dated,refcode " & _
                            "from TrackFinishGoods as v where PartyCode = " & PartyCode & " " & _
                            "and RecType in (28,24,23)  " & _
                            " group by JobId ,PartyCode,refcode having sum(v1) <> 0  and sum(v1) > 0) as k " & _
                            "group by JobId,vchcode,Dated ) as m"
        ElseIf RectypeID = 12 Then
            ' For 12 the summed rows are the same as for 28, but the method 1 row supplying
            ' vchcode and Dated may have rectype 28, 24 or 23.
            mstock = "select *, (select top 1 vchno from tran1 as t where t.vchcode = m.vchcode) as vchno " & _
                "from (select JobId,vchcode,Dated from(" & _
                        " select sum(v1) as MQ,JobId,PartyCode " & _
                            ",(select top 1 vchcode from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype in (28,24,23)) as vchcode " & _
                            ",(select top 1 Dated from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype in (28,24,23)) as Dated,refcode " & _
                            "from TrackFinishGoods as v where PartyCode = " & PartyCode & " " & _
                            "and RecType in (28,24,23)  " & _
                            " group by JobId ,PartyCode,refcode having sum(v1) <> 0 and sum(v1) > 0) as k " & _
                            "group by JobId,vchcode,Dated ) as m"
        ElseIf RectypeID = 29 Then
            ' For 29 both the summed rows and the method 1 lookup use rectype 11, 7, 6 or 59.
            mstock = "select *, (select top 1 vchno from tran1 as t where t.vchcode = m.vchcode) as vchno " & _
                "from (select JobId,vchcode,Dated from(" & _
                        " select sum(v1) as MQ,JobId,PartyCode " & _
                            ",(select top 1 vchcode from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype in (11,7,6,59)) as vchcode " & _
                            ",(select top 1 Dated from TrackFinishGoods where method = 1 and refcode = v.refcode and  rectype in (11,7,6,59)) as Dated,refcode " & _
                            "from TrackFinishGoods as v where PartyCode = " & PartyCode & " " & _
                            "and RecType in (11,7,6,59)  " & _
                            " group by JobId ,PartyCode,refcode having sum(v1) <> 0 and sum(v1) > 0) as k " & _
                            "group by JobId,vchcode,Dated ) as m"
        End If

        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            ' A job whose vchcode has no row in tran1 gets a null vchno and is skipped.
            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                ' Column order here is job, voucher number, date, so Fields(0) takes Jobid rather
                ' than vchno.
                Fields(0) = Trim(rsEntry.Fields("Jobid").Value)
                Fields(1) = Trim(rsEntry.Fields("vchno").Value)
                Fields(2) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)

                Dim itmx As New ListViewItem(Fields)
                ' Several job IDs from one voucher share this vchcode, so checking more than one
                ' of them puts the same code into the result more than once.
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop
        Me.Width = 500
        lblClose.Left = Me.Width - lblClose.Width
        lblTitle.Width = lblClose.Left - 20
        ListPendingVch.Width = 440
    End Sub
    ''' <summary>
    ''' Lists quotation or reference vouchers that still hold unmatched MainQty. MainQty is summed
    ''' per refcode, and each refcode is mapped to the first vchitemref row of a source voucher type
    ''' to obtain its vchcode, vchno and Dated.
    ''' </summary>
    Private Sub Pending_PurchaseQuatation(ByVal mastercode As Long)

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ' RectypeID 23 and 6 head the first column Reference No.; every other record type is
        ' headed Quotation No.
        If RectypeID = 23 Or RectypeID = 6 Then
            ListPendingVch.Columns.Add("Reference No.", 200, HorizontalAlignment.Left)
        Else
            ListPendingVch.Columns.Add("Quotation No.", 200, HorizontalAlignment.Left)
        End If

        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""


        Dim dateFilter As String = ""
        ' The date limit applies when either the purchase or the sale quotation setting is on;
        ' dateFilter is empty only when both are False. Its text starts with and, so it can follow
        ' any preceding condition.
        If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQShowPendingTillDate = False And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.ShowPendingTillDate = False Then
            dateFilter = ""
        Else
            dateFilter = " and dated<=" & KP_DateQry(tmpDate, 0) & ""
        End If


        Dim selectedPartyQry As String = ""

        ' Matches every party of mastertype 2 whose v38 equals the v38 of PartyCode's own master1
        ' row, PartyCode included; used when a PartyList setting is 2.
        selectedPartyQry = "partycode in(select code from master1 as m where m.mastertype=2 and m.v38 in (select v38 from master1 as m where m.code=" & PartyCode & " and m.mastertype=2)) "
        ' Exact RectypeID and Vchtype pairs are tested before the Vchtype groups, so RectypeID 6
        ' with Vchtype 4 takes this query even though Vchtype 4 also belongs to a group tested
        ' further down. Here method 1 rows are traced to their VchType 11 source.
        If RectypeID = 6 And Vchtype = 4 Then
            ' The inner query keeps refcodes with a nonzero MainQty total, so a negative balance
            ' is listed too. The outer group by collapses refcodes of one voucher into a row.
            ' Example: refcodes with balances 5 and 3 traced to voucher 80 yield a single row
            ' tagged 80.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 11) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  11) as vchno, " & _
                                             "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  11) as Dated  " & _
                                              "from VchItemRef as v where method=1 and  RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "  group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 23 And Vchtype = 11 Then
            ' RectypeID 23 with Vchtype 11 mirrors the previous case, tracing refcodes back to
            ' VchType 4 instead.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 4) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  4) as vchno, " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  4) as Dated  " & _
                                              "from VchItemRef as v where method=1 and  RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "  group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 8 And Vchtype = 4 Then
            ' RectypeID 8 here, and 25 below, follow the same pattern without the method = 1
            ' condition, so rows of every method are summed.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 11) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  11) as vchno, " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  11) as Dated  " & _
                                              "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "  group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 25 And Vchtype = 11 Then
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 4) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  4) as vchno, " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  4) as Dated " & _
                                              "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "  group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 1 Then
            ' RectypeID 1 is matched here whatever Vchtype is, because this test precedes the
            ' Vchtype groups; refcodes are traced to VchType 26.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno , " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                              "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf Vchtype = 13 Or Vchtype = 2 Or Vchtype = 4 Then
            ' Within Vchtype 13, 2 or 4, only RectypeID 16 and 17 build a query. RectypeID 16
            ' keeps positive totals for PartyCode and traces to VchType 27.
            If RectypeID = 16 Then
                mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 27) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  27) as vchno , " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  27) as Dated " & _
                                              "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "   group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
            ElseIf RectypeID = 17 Then
                ' PurchQuotationPartyList sets the party scope: 0 lists every party, 1 every party
                ' whose master1 parentgrp is tmpPartyGrp, and 2 the parties in selectedPartyQry.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 0 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 27) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 27) as vchno, " & _
                                             "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  27) as Dated " & _
                                             "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & "   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 1 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 27) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 27) as vchno, " & _
                                             "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  27) as Dated " & _
                                             "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and PartyCode in(select code from master1 as m where m.mastertype=2 and m.parentgrp=" & tmpPartyGrp & ")   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 2 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 27) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 27) as vchno, " & _
                                             "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  27) as Dated " & _
                                             "from VchItemRef as v where  RecType = " & RectypeID & " " & dateFilter & " and " & selectedPartyQry & "    group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                End If
            End If
        ElseIf Vchtype = 12 Or Vchtype = 9 Or Vchtype = 11 Then
            If RectypeID = 1 Then
                mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno, " & _
                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                              "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "   group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
            ElseIf RectypeID = 2 Then
                ' SaleQuotationPartyList scopes the RectypeID 2 list the same way: 0 applies no
                ' party filter, 1 the tmpPartyGrp group, 2 the v38 party set.
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno, " & _
                                             "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                             "from VchItemRef as v where      RecType = " & RectypeID & " " & dateFilter & "    group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                            "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                            "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno, " & _
                                            "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                            "from VchItemRef as v where    RecType = " & RectypeID & " " & dateFilter & " and  PartyCode in (select code from master1 as m where m.mastertype=2 and m.parentgrp=" & tmpPartyGrp & ")    group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 2 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                            "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                            "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno, " & _
                                            "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                            "from VchItemRef as v where    RecType = " & RectypeID & " " & dateFilter & " and  " & selectedPartyQry & "   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                End If
            Else
                ' For other record types in this group a query is built only when openVchType is
                ' 1, restricted to PartyCode and traced to VchType 26.
                If openVchType = 1 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                            "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 26) as vchcode , " & _
                                            "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  26) as vchno, " & _
                                            "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  26) as Dated " & _
                                            "from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "    group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
                End If


            End If
        End If
        ' This builder does not resize the form, so its width stays as designed or as an earlier
        ' builder left it.
        Dim rsEntry As New ADODB.Recordset
        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            Fields(0) = ""
            Fields(1) = ""

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)
                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)
            End If


            rsEntry.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Lists order or indent vouchers with a pending MainQty. The nested branches, chosen by
    ''' Vchtype, RectypeID, openVchType and the order party-list settings, build the query first.
    ''' The RectypeID 37, 38 and 44 checks at the end then replace whatever query was chosen.
    ''' </summary>
    Private Sub Pending_PurchaseOrder(ByVal mastercode As Long)

        Dim selectedPartyQry As String = ""

        ' Same v38-based party set as in the quotation builder, read only where a
        ' SaleOrderPartyList or PurchOrderPartyList setting is 2.
        selectedPartyQry = "partycode in(select code from master1 as m where m.mastertype=2 and m.v38 in (select v38 from master1 as m where m.code=" & PartyCode & " and m.mastertype=2)) "

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        If RectypeID = 38 Then
            ListPendingVch.Columns.Add("Indent No.", 200, HorizontalAlignment.Left)
        Else
            ListPendingVch.Columns.Add("Order No.", 200, HorizontalAlignment.Left)
        End If

        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""

        Dim dateFilter As String = ""
        ' The dated<= limit applies if either the purchase or the sale order setting is on; both
        ' must be False for no date limit.
        If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate = False And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ShowPendingOrderTillVchDate = False Then
            dateFilter = ""
        Else
            dateFilter = " and dated<=" & KP_DateQry(tmpDate, 0) & ""
        End If
        ' Vchtype 13 with RectypeID 3 is handled here before the general Vchtype groups below.
        ' Vouchers are traced to VchType 12, and only rows of VchType 12, 9 or 11 are summed.
        If Vchtype = 13 And RectypeID = 3 Then
            If openVchType = 4 Then
                ' With the sale-order party option off, the list is limited to PartyCode.
                ' Otherwise SaleOrderPartyList 0, 1 or 2 selects no filter, the tmpPartyGrp group,
                ' or the v38 party set.
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = False Then
                    ' Grouping by refcode and the row's own Dated totals only rows that share
                    ' both, so rows of one refcode on different dates are balanced separately
                    ' rather than netted against each other.
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                      "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                      "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno,Dated from VchItemRef as v where PartyCode = " & PartyCode & " " & dateFilter & " and   rectype = " & RectypeID & " and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                    ' No space is written after RectypeID; the SQL stays valid because dateFilter,
                    ' when set, begins with a space.
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno,Dated from VchItemRef as v where rectype = " & RectypeID & "" & dateFilter & " and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno,Dated from VchItemRef as v where rectype = " & RectypeID & " " & dateFilter & " and  PartyCode in(select code from master1 as m where m.mastertype=2 and m.parentgrp=" & tmpPartyGrp & ")   and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno,Dated from VchItemRef as v where rectype = " & RectypeID & " " & dateFilter & " and  " & selectedPartyQry & "  and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                End If

            Else
                ' openVchType 3 lists RecType 3 rows of PartyCode only; RecType is written as the
                ' literal 3, the same value RectypeID holds in this block.
                If openVchType = 3 Then
                    mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                  "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                  "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  12) as vchno,Dated from VchItemRef as v where RecType = 3 " & dateFilter & " and  PartyCode = " & PartyCode & "   group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                End If
            End If
        Else
            ' Purchase-side voucher types trace refcodes to VchType 13 and take Dated from that
            ' VchType 13 row, so each refcode is summed across all its dates.
            If Vchtype = 13 Or Vchtype = 2 Or Vchtype = 4 Then
                If openVchType = 4 Then
                    ' PurchOrderPartyList sets the scope: 0 applies no party filter, 1 parties
                    ' whose parentgrp is tmpPartyGrp, 2 the v38 party set.
                    If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 0 Then
                        mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 13) as vchcode , " & _
                                                          "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 13) as vchno, " & _
                                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 13) as Dated  " & _
                                                          "from VchItemRef as v where  RecType = " & RectypeID & " " & dateFilter & "  and (VchType = 13 or VchType = 2 or VchType = 4)  group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 1 Then
                        mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 13) as vchcode , " & _
                                                          "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 13) as vchno, " & _
                                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 13) as Dated  " & _
                                                          "from VchItemRef as v where  RecType = " & RectypeID & " " & dateFilter & " and  PartyCode in(select code from master1 as m where m.mastertype=2 and m.parentgrp=" & tmpPartyGrp & ")    and (VchType = 13 or VchType = 2 or VchType = 4)  group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 2 Then
                        mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 13) as vchcode , " & _
                                                          "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 13) as vchno, " & _
                                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 13) as Dated  " & _
                                                          "from VchItemRef as v where  RecType = " & RectypeID & " " & dateFilter & " and  " & selectedPartyQry & "    and (VchType = 13 or VchType = 2 or VchType = 4)  group by refcode having Sum(MainQty) <> 0  and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                    End If
                Else
                    ' openVchType 3 restricts the purchase-side list to PartyCode, still summing
                    ' only VchType 13, 2 or 4 rows.
                    If openVchType = 3 Then
                        mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 13) as vchcode , " & _
                                                          "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 13) as vchno, " & _
                                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 13) as Dated from VchItemRef as v where RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "  and  (VchType = 13 or VchType = 2 or VchType = 4)  group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                    End If
                End If
            ElseIf Vchtype = 12 Or Vchtype = 9 Or Vchtype = 11 Then
                ' Sale-side voucher types trace refcodes to VchType 12.
                If openVchType = 4 Then
                    If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = False Then
                        ' With the party option off, rectype 5 is used regardless of RectypeID,
                        ' and there is no outer grouping, so the result has one row per refcode. A
                        ' voucher holding two pending refcodes appears twice with the same
                        ' vchcode; the MQ and refcode columns are ignored by the reading loop.
                        mstock = "select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode "
                        mstock = mstock & ", (select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno"
                        mstock = mstock & ", (select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 12) as Dated"
                        mstock = mstock & " from VchItemRef as v where PartyCode = " & PartyCode & " " & dateFilter & "  and   rectype = 5  group by refcode having Sum(MainQty) <> 0  and Sum(MainQty) > 0"
                    Else
                        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                            ' Columns are selected in a different order here; the loop reads
                            ' fields by name, so order does not matter.
                            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ   " & _
                                   ", (select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 12) as Dated " & _
                                   ",refcode, (select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode " & _
                                       ", (select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno " & _
                                      "from VchItemRef as v where  rectype = " & RectypeID & "" & dateFilter & " and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                            ' This party-group variant groups by refcode and Dated, so rows of one
                            ' refcode on different dates are totalled separately, unlike the 0 and
                            ' 2 variants beside it.
                            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno, " & _
                                                              "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  12) as Dated " & _
                                                              " from VchItemRef as v where   rectype = " & RectypeID & " " & dateFilter & " and  PartyCode in(select code from master1 as m where m.mastertype=2 and m.parentgrp=" & tmpPartyGrp & ")   and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                                          "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                                          "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 12) as vchno, " & _
                                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  12) as Dated " & _
                                                          " from VchItemRef as v where   rectype = " & RectypeID & " " & dateFilter & " and  " & selectedPartyQry & "  and (VchType = 12 or VchType = 9 or VchType = 11)  group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                        End If
                    End If
                Else
                    If openVchType = 3 Then
                        ' openVchType 3 lists RecType 3 rows of PartyCode with positive totals,
                        ' traced to VchType 12.
                        mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                      "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                      "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  12) as vchno, " & _
                                      "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType =  12) as Dated  " & _
                                      "from VchItemRef as v where  RecType = 3 " & dateFilter & " and  PartyCode = " & PartyCode & "   group by refcode having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
                    End If
                End If
            End If
        End If

        ' These checks run after the whole If block and overwrite mstock, so RectypeID 37, 38 and
        ' 44 use these queries whatever Vchtype or openVchType holds. RectypeID 37 traces refcodes
        ' to VchType 31 for PartyCode.
        If RectypeID = 37 Then
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 31) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 31) as vchno,Dated from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & " and  PartyCode = " & PartyCode & "    group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
        End If
        ' RectypeID 38, the case headed Indent No., uses the same query as 37 but without a party
        ' filter.
        If RectypeID = 38 Then
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 31) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 31) as vchno,Dated from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & "    group by refcode,Dated having Sum(MainQty) <> 0 and Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
        End If
        ' RectypeID 44 traces to VchType 40, takes Dated from the refcode's method 1 row, and
        ' keeps only positive totals.
        If RectypeID = 44 Then
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 40) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 40) as vchno " & _
                                                       ", (select top 1 Dated from Vchitemref where refcode = v.refcode and method = 1) as Dated" & _
                                                      " from VchItemRef as v where   RecType = " & RectypeID & " " & dateFilter & "    group by refcode having Sum(MainQty) > 0) as b group by vchcode,vchno,Dated"
        End If

        Dim rsEntry As New ADODB.Recordset
        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            Fields(0) = ""
            Fields(1) = ""

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)
            End If


            rsEntry.MoveNext()
        Loop


    End Sub
    ''' <summary>
    ''' Lists sale-order vouchers traced to VchType 12 whose RecType 3 MainQty per refcode is
    ''' nonzero, across all parties. The dated&lt;= limit follows the same order settings as
    ''' Pending_PurchaseOrder.
    ''' </summary>
    Private Sub Pending_PurchaseOrder_StkIndent(ByVal mastercode As Long)

        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Order No.", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""


        Dim dateFilter As String = ""
        If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate = False And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ShowPendingOrderTillVchDate = False Then
            dateFilter = ""
        Else
            dateFilter = " and dated<=" & KP_DateQry(tmpDate, 0) & ""
        End If
        ' The alias Datedd must match the field name read in the loop; if only one of them is
        ' renamed, the Fields lookup by name fails.
        mstock = "select vchno,vchcode,Datedd from (select Sum(MainQty) as MQ,refcode,  " & _
                                          "(select top 1 Dated from Vchitemref where refcode = v.refcode and VchType = 12) as Datedd , " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 12) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  12) as vchno from VchItemRef as v where RecType = 3 " & dateFilter & "    group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"

        Dim rsEntry As New ADODB.Recordset
        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            Fields(0) = ""
            Fields(1) = ""

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                ' The date is formatted directly as day-month-year instead of going through
                ' SetDate_2_RomanNepali as the other builders do.
                Fields(1) = Format(rsEntry.Fields("Datedd").Value, "dd-MM-yyyy")

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)
            End If


            rsEntry.MoveNext()
        Loop


    End Sub
    ''' <summary>
    ''' Lists challan vouchers or job IDs with a nonzero remaining quantity for PartyCode. The
    ''' ElseIf chain depends on its order: exact RectypeID cases first, then gate-pass cases for
    ''' Vchtype 29, then Vchtype 4 or 2, then job-based RectypeID cases, then Vchtype 11 or 9.
    ''' </summary>
    Private Sub Pending_PurchaseChallan(ByVal mastercode As Long)


        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Challan No.", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""
        Dim rsEntry As New ADODB.Recordset


        ' RectypeID 8, 25, 10 and 27 sum MainQty of that same RecType per refcode and trace to
        ' VchType 11 (8, 10) or 4 (25, 27). The date comes from the refcode's method 1 row as
        ' Datedd, renamed Dated for the loop.
        If RectypeID = 8 Then
            mstock = "select vchno,vchcode,Datedd as Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 11) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  11) as vchno," & _
                                              "(select dated from vchitemref as v1 where v1.method=1 and v1.refcode=v.refcode) as datedd" & _
                                              " from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 8   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"
        ElseIf RectypeID = 29 And Vchtype = 2 Then
            ' RectypeID 29 with Vchtype 2 filters on AdjRecType rather than RecType and accepts
            ' VchType 4 or 39 as the source voucher.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and (VchType = 4 or VchType = 39 )) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and (VchType = 4 or VchType = 39 )) as vchno,Dated from VchItemRef as v where PartyCode = " & PartyCode & " and AdjRecType = 29 and (VchType = 4 or VchType = 2 or VchType = 39)  group by refcode,Dated having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 25 Then
            mstock = "select vchno,vchcode,Datedd as Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 4) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  4) as vchno," & _
                                              "(select dated from vchitemref as v1 where v1.method=1 and v1.refcode=v.refcode) as datedd" & _
                                             " from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 25   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"
        ElseIf RectypeID = 10 Then
            mstock = "select vchno,vchcode,Datedd as Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 11) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  11) as vchno," & _
                                              "(select dated from vchitemref as v1 where v1.method=1 and v1.refcode=v.refcode) as datedd" & _
                                             " from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 10   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"
        ElseIf RectypeID = 27 Then
            mstock = "select vchno,vchcode,Datedd as Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 4) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  4) as vchno," & _
                                              "(select dated from vchitemref as v1 where v1.method=1 and v1.refcode=v.refcode) as datedd" & _
                                             " from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 27   group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"
        ElseIf Vchtype = 29 And RectypeID = 14 Then
            ' Gate-pass cases read vchgatepassref with a constant MQ of 0 and no having clause, so
            ' every refcode of the party with a matching adjrectype is listed whatever its
            ' quantity.
            mstock = "select vchno,vchcode,Dated from (select 0 as MQ,refcode, " & _
                                             "(select top 1 vchcode from vchgatepassref where refcode = v.refcode) as vchcode , " & _
                                             "(select top 1 vchno from vchgatepassref where refcode = v.refcode) as vchno,Dated from vchgatepassref as v where PartyCode = " & PartyCode & " and adjrectype = " & RectypeID & "   group by refcode,Dated) as b group by vchcode,vchno,Dated"
        ElseIf Vchtype = 29 And RectypeID = 6 Then
            mstock = "select vchno,vchcode,Dated from (select 0 as MQ,refcode, " & _
                                             "(select top 1 vchcode from vchgatepassref where refcode = v.refcode) as vchcode , " & _
                                             "(select top 1 vchno from vchgatepassref where refcode = v.refcode) as vchno,Dated from vchgatepassref as v where PartyCode = " & PartyCode & " and adjrectype = " & RectypeID & "   group by refcode,Dated) as b group by vchcode,vchno,Dated"
        ElseIf Vchtype = 29 And RectypeID = 33 Then
            mstock = "select vchno,vchcode,Dated from (select 0 as MQ,refcode, " & _
                                             "(select top 1 vchcode from vchgatepassref where refcode = v.refcode) as vchcode , " & _
                                             "(select top 1 vchno from vchgatepassref where refcode = v.refcode) as vchno,Dated from vchgatepassref as v where PartyCode = " & PartyCode & " and adjrectype = " & RectypeID & "   group by refcode,Dated) as b group by vchcode,vchno,Dated"
        ElseIf Vchtype = 4 Or Vchtype = 2 Then
            ' Because this test precedes the RectypeID 11 and 29 job cases, Vchtype 4 or 2 takes
            ' this RecType 29 query unless an earlier branch matched; RectypeID 11 with Vchtype 2,
            ' for example, lands here.
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                             "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 4) as vchcode , " & _
                                             "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType = 4) as vchno,Dated from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 29 and (VchType = 4 or VchType = 2 or VchType = 2)  group by refcode,Dated having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        ElseIf RectypeID = 11 Then
            ' Job cases return jobid under the name vchno, so the common loop shows the job ID
            ' under Challan No. RectypeID 11 reads RecType 29 entries and RectypeID 29 reads
            ' RecType 11 entries, each summed per Jobid and Dated.
            mstock = "select jobid as vchno,vchcode,Dated from (select Sum(v1) as MQ,JobId, " & _
                                             "(select top 1 vchcode from TrackFinishGoods where Jobid = v.Jobid) as vchcode , Dated from TrackFinishGoods as v where PartyCode = " & PartyCode & " and RecType = 29   group by Jobid,Dated having Sum(v1) <> 0) as b group by vchcode,jobid,Dated"
        ElseIf RectypeID = 29 Then
            mstock = "select jobid as vchno,vchcode,Dated from (select Sum(v1) as MQ,JobId, " & _
                                             "(select top 1 vchcode from TrackFinishGoods where Jobid = v.Jobid) as vchcode , Dated from TrackFinishGoods as v where PartyCode = " & PartyCode & " and RecType = 11   group by Jobid,Dated having Sum(v1) <> 0) as b group by vchcode,jobid,Dated"
        ElseIf RectypeID = 12 And Vchtype = 11 Then
            ' Each method 1 row t1 of the party is left-joined to rows of the same job with a
            ' different method; mq1 is t1.v1 plus the joined v1, or t1.v1 alone when nothing
            ' joins. Example: 10 joined to -4 gives 6 and is listed, joined to -10 gives 0 and is
            ' dropped, unjoined stays 10. RectypeID 12 with Vchtype 11 reads RecType 28 rows.
            mstock = "select jobid as vchno , vchcode,Dated, sum(mq1) as mq " & _
                                "from(select t1.jobid,t1.vchcode,t1.Dated,iif(v2.v1 is null,t1.v1,(t1.v1+v2.v1)) as mq1 " & _
                                    "from TrackFinishGoods as t1 left join TrackFinishGoods as v2 " & _
                                    "on t1.jobid=v2.jobid  and V2.Method<>t1.Method  where t1.method=1 and t1.PartyCode = " & PartyCode & " and t1.RecType = 28 " & _
                                    "group by t1.jobid,t1.vchcode,t1.Dated,t1.v1,v2.v1) " & _
                                "where mq1<>0 group by jobid,vchcode,Dated"
        ElseIf RectypeID = 28 Then
            ' RectypeID 28 uses the same join on RecType 12 rows. The inner group by merges rows
            ' whose job, voucher, date and both v1 values repeat exactly, and the outer sum adds
            ' the remaining mq1 values per job, voucher and date.
            mstock = "select jobid as vchno , vchcode,Dated, sum(mq1) as mq " & _
                                "from(select t1.jobid,t1.vchcode,t1.Dated,iif(v2.v1 is null,t1.v1,(t1.v1+v2.v1)) as mq1 " & _
                                    "from TrackFinishGoods as t1 left join TrackFinishGoods as v2 " & _
                                    "on t1.jobid=v2.jobid  and V2.Method<>t1.Method  where t1.method=1 and t1.PartyCode = " & PartyCode & " and t1.RecType = 12 " & _
                                    "group by t1.jobid,t1.vchcode,t1.Dated,t1.v1,v2.v1) " & _
                                "where mq1<>0 group by jobid,vchcode,Dated"
        ElseIf Vchtype = 11 Or Vchtype = 9 Then
            ' Vchtype 11 or 9 with no earlier match sums RecType 12 rows per refcode and traces
            ' them to VchType 11, with the date from the refcode's method 1 row.
            mstock = "select vchno,vchcode,Datedd as Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                              "(select top 1 vchcode from Vchitemref where refcode = v.refcode and VchType = 11) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and VchType =  11) as vchno," & _
                                              "(select dated from vchitemref as v1 where v1.method=1 and v1.refcode=v.refcode) as datedd" & _
                                              " from VchItemRef as v where PartyCode = " & PartyCode & " and RecType = 12 and (VchType = 11 or VchType = 9 or VchType = 9)  group by refcode having Sum(MainQty) <> 0) as b group by vchcode,vchno,Datedd"
        End If


        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop


    End Sub
    ''' <summary>
    ''' Only RectypeID 28 with Vchtype 9 has a query: AdjRecType 28 rows of PartyCode on VchType 11
    ''' or 9 are summed per refcode and Dated, keeping nonzero totals, and traced to their VchType
    ''' 11 voucher.
    ''' </summary>
    Private Sub Pending_JobworkSales(ByVal mastercode As Long)


        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Refresh()
        ListPendingVch.Columns.Add("Challan No.", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)

        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True

        Dim Fields(2) As String
        Dim mstock As String = ""
        Dim rsEntry As New ADODB.Recordset


        If RectypeID = 28 And Vchtype = 9 Then
            mstock = "select vchno,vchcode,Dated from (select Sum(MainQty) as MQ,refcode, " & _
                                            "(select top 1 vchcode from Vchitemref where refcode = v.refcode and (VchType = 11  )) as vchcode , " & _
                                              "(select top 1 vchno from Vchitemref where refcode = v.refcode and (VchType = 11  )) as vchno,Dated from VchItemRef as v where PartyCode = " & PartyCode & " and AdjRecType = 28 and (VchType = 11 or VchType = 9 )  group by refcode,Dated having Sum(MainQty) <> 0) as b group by vchcode,vchno,Dated"
        End If


        rsEntry = C_EQ.RunSqlQueryReturn(mstock, 1)
        Do While rsEntry.EOF = False

            If IsDBNull(rsEntry.Fields("vchno").Value) = False Then
                Fields(0) = ""
                Fields(1) = ""

                Fields(0) = Trim(rsEntry.Fields("vchno").Value)
                Fields(1) = SetDate_2_RomanNepali(rsEntry.Fields("Dated").Value)

                Dim itmx As New ListViewItem(Fields)
                itmx.Tag = rsEntry.Fields("Vchcode").Value
                ListPendingVch.Items.Add(itmx)

            End If
            rsEntry.MoveNext()
        Loop


    End Sub

    ''' <summary>
    ''' Starts from -11 and appends a comma and the Tag of each checked row, in list order. Example:
    ''' checking rows tagged 105 and 212 gives -11,105,212; with nothing checked the text is just
    ''' -11, so it is never empty.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click


        TextBox1.Text = "-11"
        Dim i As Integer

        For i = 0 To ListPendingVch.Items.Count - 1
            If ListPendingVch.Items(i).Checked = True Then
                TextBox1.Text = TextBox1.Text & "," & ListPendingVch.Items(i).Tag
            End If
        Next

        ' YesNoClick is set to 1 only on this save path, which F2 also reaches; the close label,
        ' Quit and Escape set it to 0.
        YesNoClick = 1
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closing by the label counts as cancel: YesNoClick becomes 0 and TextBox1 keeps whatever it
    ''' held before.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click

        YesNoClick = 0
        Me.Close()

    End Sub


    ''' <summary>
    ''' Quit behaves exactly like the close label.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub CheckSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSelectAll.CheckedChanged
    End Sub
End Class
