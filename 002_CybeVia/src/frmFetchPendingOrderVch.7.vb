' Lists a party's pending job-work reference rows in MastList and copies each listed row into the
' tempPendingRefDet table. LoadJobWorkOutVch first clears the list and the temp table and builds
' column headers from configuration flags. It then picks one SQL query over TrackFinishGoods or
' vchjobdetails, based on the temprectype/tempvchtype pair and the job-work settings. Each
' returned row with a positive pendingqty becomes one checkable ListView item and one INSERT, so
' the grid and the temp table hold the same rows. The method depends on state declared outside it
' (temprectype, tempvchtype, temppartycode, tempMCcode, tmpDate), which must be set before the
' call, and it leaves the fltr* values holding the last inserted row. CloseIfOpen is the shared
' helper that closes recordsets without failing on ones already closed.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports GALRAZO.MasterService
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.GlobalConstant
Imports GALRAZO.accountsService

Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds MastList from scratch in three steps: headers, then one query chosen by temprectype
    ''' and tempvchtype, then one item per row whose pendingqty is above zero. The order of headers
    ''' and the order of cells written per row depend on the same conditions. If one side changes
    ''' without the other, cells land under the wrong headers.
    ''' </summary>
    Private Sub LoadJobWorkOutVch(ByVal refn As String)
        Dim Lst As ListViewItem
        ' Items and columns are both cleared because headers are re-added with Columns.Add on
        ' every call; without the clear, a second call would double the headers.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        Dim varriant As Object
        Dim pndngqty As Double
        Dim GenLed As ADODB.Recordset
        Dim tmp_GenLed As ADODB.Recordset
        Dim leftinterest As ADODB.Recordset
        Dim TRecord As ADODB.Recordset
        Dim SQLStr As String
        Dim str As String
        Dim cntr, MstFlag As Integer
        Dim PelimsWhr As String
        Dim filedloop As Integer

        Dim OrdQty, resend As Double
        Dim resendWhr As String

        Dim revsdate As Date
        Dim revsdueDate As Date
        Dim revsorddate As Date
        Dim revsordrefcode As Integer
        '------------Pending Vch Upto Selected Date
        Dim TillDate_PndngVchCondition As String
        Dim Pending_TillDate_PndngVchCondition As String
        Dim refno As String
        Dim TrackBalCond As String

        Dim tmp_recordset As New ADODB.Recordset

        ' Empties tempPendingRefDet before any rows are written, so after the call the table holds
        ' only this call's rows.
        SQLStr = "Delete  from tempPendingRefDet"
        tmp_recordset = C_EQ.RunSqlQueryExecute(SQLStr, 1, 0, "")

        Dim GenLedDate As ADODB.Recordset
        GenLedDate = New ADODB.Recordset

        ' Column 0 is always the date. Every header added from here on has a matching cell written
        ' at the same position in the row loop, so the two counts must stay equal.
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)


        ' The job card column appears only when job card numbers are enabled and tempvchtype is
        ' not 42. Both loop branches test this exact condition before writing trackjobcard, which
        ' keeps the later cells aligned.
        If ConfInventoryVij.EnableJobCardNo = True And tempvchtype <> 42 Then
            MastList.Columns.Add("Open Job Card No", 120, HorizontalAlignment.Left)
        End If


        ' Job ID, Party Name, Item Name and Tracking ID are always present and are filled from
        ' jobid, Pname, subiname and TrackingId in that order.
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Tracking ID", 150, HorizontalAlignment.Left)


        ' NumberofParameter chooses 1 to 4 parameter columns; any other value, including 0 or
        ' anything above 4, falls to Else and adds all five. The loop mirrors this choice, so
        ' changing one side without the other shifts Pen. Qty. and Due Date.
        If ConfInventoryVij.ParameterDetails = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", 150, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", 150, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", 150, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                MastList.Columns.Add("Para1", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", 150, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Para1", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", 150, HorizontalAlignment.Left)
                MastList.Columns.Add("Para5", 150, HorizontalAlignment.Left)
            End If

        End If


        ' Worked count: job card enabled, tempvchtype 11 and two parameters give Date, Open Job
        ' Card No, Job ID, Party Name, Item Name, Tracking ID, Para1, Para2, Pen. Qty. and Due
        ' Date. That is ten columns, and the loop leaves cntr at 10 after writing the last cell.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)

        ' When this setting is on, both filters keep only rows dated on or before tmpDate. tmpDate
        ' is formatted dd-MMM-yyyy, passed through C_MS.getLongDate, and the result is
        ' concatenated unquoted, so it must already be something the SQL accepts. The v.-prefixed
        ' form goes into correlated subqueries where the inner copy is aliased v; the plain form
        ' goes into each outer WHERE. When the setting is off, both strings are empty and no date
        ' limit applies.
        If ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_ShowPendingOrderTillVchDate = True Then
            Pending_TillDate_PndngVchCondition = " and dated<=" & C_MS.getLongDate(Format(tmpDate, "dd-MMM-yyyy")) & ""
            TillDate_PndngVchCondition = " and v.dated<=" & C_MS.getLongDate(Format(tmpDate, "dd-MMM-yyyy")) & ""
        Else
            Pending_TillDate_PndngVchCondition = ""
            TillDate_PndngVchCondition = ""
        End If

        ' Cell texts for one row, indexed by cntr. With every optional column on, the highest
        ' index written is 12 (date, job card, four fixed cells, five parameters, quantity, due
        ' date), well inside the 21 slots.
        Dim ff(20) As String
        ' Checkboxes let the user tick rows, and each item's Tag carries the keys of its source
        ' row.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        MstFlag = 0

        GenLedDate = New ADODB.Recordset
        GenLed = New ADODB.Recordset
        ' refno holds the row query. It starts empty and only a branch whose condition matches
        ' fills it, so the current pair and flags must match one of the branches below.
        refno = ""

        ' Branches are tested in order and the first match wins. For temprectype 29 with
        ' tempvchtype 4, the job-work-in tracking flag is checked first, then the pair of
        ' job-work-out flags. Only if both fail does the plain temprectype = 29 branch further
        ' down apply. Example: in-flag off, out-flag on but item-wise off leads to that later
        ' branch, which lists rectype 11 rows only instead of rectypes 11, 7 and 6.
        If ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 29 And tempvchtype = 4) Then

            ' Every TrackFinishGoods query returns 0 as itemsrno and renames TrackID to
            ' TrackingId, so the loop reads the same field names as for vchjobdetails queries. The
            ' outer select * from (...) as v wrapper lets ORDER BY refer to computed names such as
            ' subIname.
            refno = "select * from (select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            ' Names come from master1. Party names come from rows with mastertype 2 matched on
            ' partycode; item names come from rows with mastertype 6 matched on itemcode.
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            ' pendingqty sums v1 over TrackFinishGoods rows with the same itemcode, jobid and
            ' refcode and a rectype of 11, 7 or 6, with no filter on party or method. The outer
            ' row meets these filters itself, so its own v1 is part of the sum. Example: two
            ' matching rows with v1 of 10 and -4 give pendingqty 6, and the row is listed.
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype in (11,7,6) and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            ' Each parameter is the para value of one fgparameterdetails row matched on vchcode
            ' and on itemsrno equal to this row's srno. No match leaves it NULL, which the loop
            ' turns into an empty cell.
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            ' Outer rows are restricted to method 1, the same rectype set used in the sum, and the
            ' current party, plus the optional till-date filter. Grouping on every selected key
            ' merges rows with identical keys into one list line.
            refno = refno & " from TrackFinishGoods where rectype in (11,7,6) and method=1 and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"

        ElseIf ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise = True And (temprectype = 29 And tempvchtype = 4) Then

            ' Same as the job-work-in query, except that rectype 59 joins 11, 7 and 6 both in the
            ' outer filter and in the pendingqty sum.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype in(11,7,6,59) and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5 "
            refno = refno & " from TrackFinishGoods where rectype in(11,7,6,59) and method=1  and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"


        ElseIf (temprectype = 12 And tempvchtype = 42) Then
            ' Unlike the other TrackFinishGoods queries, the outer WHERE here has no partycode
            ' filter, so rectype 28 rows of every party are listed.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            ' pendingqty sums rectype 28 rows sharing itemcode, jobid and refcode across all
            ' parties. The 28/11 and 12/11 branches use the same sum.
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype = 28 and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            refno = refno & " from TrackFinishGoods where rectype = 28  and method=1  " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"

        ElseIf ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 28 And tempvchtype = 11) Then

            ' Lists the current party's rectype 28 rows when job-work-in tracking is on and the
            ' pair is 28/11. The query text is identical to the 12/11 branch below, so an edit to
            ' one has to be repeated in the other to keep both pairs behaving alike.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype = 28 and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            refno = refno & " from TrackFinishGoods where rectype = 28  and method=1  and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"

        ElseIf ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 12 And tempvchtype = 11) Then

            ' The 12/11 pair with job-work-in tracking on produces the same query as 28/11.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype = 28 and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            refno = refno & " from TrackFinishGoods where rectype = 28  and method=1  and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"

        ElseIf tempvchtype = 11 And temprectype = 20 Then

            ' vchjobdetails stores the item and the party as mastercode1 and mastercode2. Aliasing
            ' them to itemcode and partycode lets the shared loop read them by the same names, and
            ' trackjobcard is a constant empty string here.
            refno = "select * from(select refcode,dated,duedated,jobid,mastercode,mastercode1 as itemcode,mastercode2 as partycode,rectype,itemsrno,srno,'' as trackjobcard,TrackingId"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode2 and mastertype=2) as Pname"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode and mastertype=6) as mainIname"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode1 and mastertype=6) as subIname"
            ' series is looked up in tran1 by vchcode and by v1 equal to the current party code.
            refno = refno & " ,vchcode,(select seriescode from tran1 as t where t.v1=" & temppartycode & "  and t.vchcode=vchjobdetails.vchcode) as series"
            ' qty and pendingqty both sum v1 over rectype 800 rows for the same item, party, jobid
            ' and refcode. qty also requires method 1, while pendingqty counts every method. Only
            ' pendingqty decides whether a row is shown.
            refno = refno & " ,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & TillDate_PndngVchCondition & " and v.mastercode2=vchjobdetails.mastercode2  "
            refno = refno & "  and v.jobid=vchjobdetails.jobid and v.method=1 and v.refcode=vchjobdetails.refcode and v.rectype = 800) as qty"
            refno = refno & " ,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & TillDate_PndngVchCondition & " and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid "
            refno = refno & " and v.refcode=vchjobdetails.refcode and v.rectype = 800) as pendingqty,para1,para2,para3,para4,para5 "
            ' Outer rows are method 1, rectype 800 and the current party. Parameters are read
            ' straight from vchjobdetails columns and are part of the GROUP BY, so rows that
            ' differ only in a parameter stay separate. Results sort by refcode first, whereas the
            ' TrackFinishGoods queries sort by date first.
            refno = refno & "  from vchjobdetails where method=1 and rectype = 800 and mastercode2= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & " group by dated,jobid,mastercode,itemsrno,srno,mastercode1,rectype,vchcode,mastercode2,duedated,refcode,para1,para2,para3,para4,para5,TrackingId) as v"
            refno = refno & "  order by refcode,dated,itemsrno,jobid,mainIname,subiname"

        ElseIf tempvchtype = 4 And temprectype = 4 Then

            ' Same shape as the 800 query, but the sums use rectype 802 and outer rows are chosen
            ' by vchtype 11 or 12 instead of by rectype. The outer row's own v1 therefore counts
            ' toward pendingqty only when that row is itself rectype 802.
            refno = "select * from(select refcode,dated,duedated,jobid,mastercode,mastercode1 as itemcode,mastercode2 as partycode,rectype,itemsrno,srno,'' as trackjobcard,TrackingId"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode2 and mastertype=2) as Pname"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode and mastertype=6) as mainIname"
            refno = refno & " ,(select name from master1 as m where m.code=vchjobdetails.mastercode1 and mastertype=6) as subIname"
            refno = refno & " ,vchcode,(select seriescode from tran1 as t where t.v1=" & temppartycode & "  and t.vchcode=vchjobdetails.vchcode) as series"
            refno = refno & " ,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & TillDate_PndngVchCondition & " and v.mastercode2=vchjobdetails.mastercode2  "
            refno = refno & "  and v.jobid=vchjobdetails.jobid and v.method=1 and v.refcode=vchjobdetails.refcode and v.rectype = 802) as qty"
            refno = refno & ",(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & TillDate_PndngVchCondition
            refno = refno & "  and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid and v.refcode=vchjobdetails.refcode and v.rectype = 802) as pendingqty,para1,para2,para3,para4,para5 from vchjobdetails"
            refno = refno & "  where vchtype in(11,12) and method=1  and mastercode2= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & " group by dated,jobid,mastercode,itemsrno,srno,mastercode1,rectype,vchcode,mastercode2,duedated,refcode,para1,para2,para3,para4,para5,TrackingId)"
            refno = refno & "  as v order by refcode,dated,itemsrno,jobid,mainIname,subiname"

        ElseIf temprectype = 11 Then

            ' temprectype 11 lists the party's rectype 29 rows; the next branch, temprectype 29,
            ' lists rectype 11 rows instead.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            ' The outer row is rectype 29 and the sum also covers rectype 29, so each listed
            ' quantity includes the row's own v1.
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype = 29 and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            refno = refno & " from TrackFinishGoods where rectype = 29  and method=1  and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"

        ElseIf temprectype = 29 Then
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            ' Here the outer rows and the sum both use rectype 11.
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.rectype = 11 and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            refno = refno & " from TrackFinishGoods where rectype = 11  and method=1  and partycode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"


        ElseIf temprectype = 45 Then
            ' Selection here is by AdjRecType 45 or 50 rather than by rectype.
            refno = "select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,trackjobcard,vchcode,seriescode,TrackID as TrackingId"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.partycode and mastertype=2) as Pname"
            refno = refno & ",(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname"
            ' The sum filters on AdjRecType 45 or 50 but not on party or mccode, so rows of the
            ' same item, job and refcode under other parties count toward it.
            refno = refno & ",(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & TillDate_PndngVchCondition & " and v.jobid=TrackFinishGoods.jobid and v.AdjRecType in ( 45,50) and v.refcode=TrackFinishGoods.refcode) as pendingqty"
            refno = refno & ",(select top 1 para1 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para1"
            refno = refno & ",(select top 1 para2 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para2"
            refno = refno & ",(select top 1 para3 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para3"
            refno = refno & ",(select top 1 para4 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para4"
            refno = refno & ",(select top 1 para5 from fgparameterdetails where vchcode=TrackFinishGoods.vchcode and itemsrno=TrackFinishGoods.srno) as para5"
            ' The outer filter compares partycode with tempMCcode and mccode with temppartycode,
            ' so both values must be set before the call for this record type.
            refno = refno & " from TrackFinishGoods where AdjRecType in ( 45,50)  and method=1  and partycode=" & tempMCcode & " and mccode= " & temppartycode & " " & Pending_TillDate_PndngVchCondition & ""
            refno = refno & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,trackjobcard,TrackID) as v order by dated,jobid,subIname"
        End If


        ' Clears tempPendingRefDet again through RunTmpSqlQueryExecute, the same helper the
        ' inserts use, and closes what it returns before the row query runs.
        str = "Delete  From tempPendingRefDet "

        tmp_GenLed = C_EQ.RunTmpSqlQueryExecute(str, 1)
        CloseIfOpen(tmp_GenLed)
        ' GenLed is read forward with MoveNext until EOF and is closed after the loop.
        GenLed = C_EQ.RunSqlQueryReturn(refno, 1)

        pndngqty = 0
        OrdQty = 0
        ' Rows whose pendingqty is zero or below are skipped entirely: they get neither a list
        ' item nor an insert. Every item in MastList therefore has exactly one matching
        ' tempPendingRefDet row.
        While Not GenLed.EOF
            ' Only slots 0 to 10 are blanked. Any slot past 10 is rewritten by every row that
            ' reaches it, because the number of cells per row is fixed by the same settings as the
            ' headers.
            ff(0) = "" : ff(1) = "" : ff(2) = "" : ff(3) = "" : ff(4) = ""
            ff(5) = "" : ff(6) = "" : ff(7) = "" : ff(8) = "" : ff(9) = ""
            ff(10) = ""
            cntr = 0
            ' temprectype 11 and 29 take this branch, including the tracked 29/4 queries; every
            ' other type, such as 28, 12, 20, 4 or 45, takes the Else branch. The branches differ
            ' in three places. Here the Due Date cell is left blank, the stored due date is the
            ' row's dated value, and the stored item serial comes from srno rather than itemsrno.
            If temprectype = 11 Or temprectype = 29 Then
                If GenLed.Fields("pendingqty").Value > 0 Then
                    ' The grid shows the date as dd-MM-yyyy, while the stored copy below keeps the
                    ' raw field value.
                    ff(cntr) = Format(GenLed.Fields("dated").Value, "dd-MM-yyyy")
                    cntr = cntr + 1

                    If ConfInventoryVij.EnableJobCardNo = True And tempvchtype <> 42 Then
                        ' cntr advances once per cell whatever the content, which keeps every
                        ' later cell at a fixed position.
                        ff(cntr) = GenLed.Fields("trackjobcard").Value
                        cntr = cntr + 1
                    End If

                    ff(cntr) = GenLed.Fields("jobid").Value
                    cntr = cntr + 1
                    ff(cntr) = GenLed.Fields("Pname").Value
                    cntr = cntr + 1
                    ' ADO matches field names without regard to case, so subiname reads the
                    ' subIname column the queries produce.
                    ff(cntr) = GenLed.Fields("subiname").Value
                    cntr = cntr + 1

                    ' TrackingId holds TrackID for TrackFinishGoods rows and the TrackingId column
                    ' for vchjobdetails rows.
                    ff(cntr) = GenLed.Fields("TrackingId").Value
                    cntr = cntr + 1

                    ' Parameter codes are turned into names with C_MS.MasterParameterCode2Name. A
                    ' NULL code still fills its slot with an empty string, so the following cells
                    ' do not shift.
                    If ConfInventoryVij.ParameterDetails = True Then
                        If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1

                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1

                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1

                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para4").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        Else
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para4").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para5").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para5").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        End If
                    End If
                    '---------------------------------------------------------
                    If GenLed.Fields("pendingqty").Value < 0 Then
                        ' The quantity cell gets the absolute value of pendingqty, passed through
                        ' KPCurrencyFormat with 2 as the second argument.
                        ff(cntr) = KPCurrencyFormat(GenLed.Fields("pendingqty").Value * -1, 2)
                        cntr = cntr + 1
                    Else
                        ff(cntr) = KPCurrencyFormat(GenLed.Fields("pendingqty").Value, 2)
                        cntr = cntr + 1
                    End If

                    ' The Due Date header exists in this branch too, so an empty string fills its
                    ' slot.
                    ff(cntr) = ""
                    cntr = cntr + 1

                    ' The ListViewItem takes the whole array; in Details view only as many cells
                    ' as there are columns are displayed.
                    Lst = New ListViewItem(ff)
                    ' Tag packs vchcode;refcode;srno;subiname; with a trailing semicolon. Example:
                    ' vchcode 120, refcode 5, srno 3 and item Bolt give "120;5;3;Bolt;", which
                    ' splits on ';' into five parts, the last one empty.
                    Lst.Tag = GenLed.Fields("vchcode").Value & ";" & GenLed.Fields("refcode").Value & ";" & GenLed.Fields("srno").Value & ";" & GenLed.Fields("subiname").Value & ";"
                    MastList.Items.Add(Lst)

                    ' The fltr* values are declared outside this method and are overwritten for
                    ' each row, so after the loop they hold the last inserted row. fltrmccode is 0
                    ' for every row.
                    fltrdate = GenLed.Fields("dated").Value : fltrrefno = GenLed.Fields("jobid").Value : fltrrefcode = GenLed.Fields("refcode").Value : fltritemcode = GenLed.Fields("itemcode").Value
                    fltrrectype = GenLed.Fields("rectype").Value : fltrvchcode = GenLed.Fields("vchcode").Value : fltrpartycode = GenLed.Fields("partycode").Value
                    fltrmccode = 0
                    ' Parameters are resolved to names again, independently of the grid. The temp
                    ' table therefore gets all five, even when fewer parameter columns are shown.
                    If Not IsDBNull(GenLed.Fields("para1").Value) Then
                        fltrpara1 = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                    Else
                        fltrpara1 = ""
                    End If

                    If Not IsDBNull(GenLed.Fields("para2").Value) Then
                        fltrpara2 = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                    Else
                        fltrpara2 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para3").Value) Then
                        fltrpara3 = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                    Else
                        fltrpara3 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para4").Value) Then
                        fltrpara4 = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                    Else
                        fltrpara4 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para5").Value) Then
                        fltrpara5 = C_MS.MasterParameterCode2Name(GenLed.Fields("para5").Value)
                    Else
                        fltrpara5 = ""
                    End If

                    ' fltrv4 is 0, and fltrt1 ends up an empty string whichever way
                    ' ShowItemTrackingNo is set.
                    fltrv4 = 0
                    If ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                        fltrt1 = ""
                    Else
                        fltrt1 = ""
                    End If
                    ' In this branch the stored due date is the row's dated value, not duedated.
                    fltrpndngqty = GenLed.Fields("pendingqty").Value : fltrduedate = GenLed.Fields("dated").Value : fltritemname = GenLed.Fields("subiname").Value
                    fltrpartyname = GenLed.Fields("Pname").Value : fltrtrackingId = GenLed.Fields("TrackingId").Value

                    ' A NULL srno is stored as 0. Both fltritemsrno and fltrsrno take srno here,
                    ' whereas the Else branch takes fltritemsrno from itemsrno.
                    If Not IsDBNull(GenLed.Fields("srno").Value) Then
                        fltritemsrno = GenLed.Fields("srno").Value
                    Else
                        fltritemsrno = 0
                    End If
                    If Not IsDBNull(GenLed.Fields("srno").Value) Then
                        fltrsrno = GenLed.Fields("srno").Value
                    Else
                        fltrsrno = 0
                    End If
                    ' fltrv6 is 11 for every row in both branches.
                    fltrv6 = 11
                    ' The INSERT names no columns, so its 23 values must follow
                    ' tempPendingRefDet's column order exactly. Dates are written as #MM/dd/yyyy#
                    ' with the invariant culture, so regional settings cannot swap day and month.
                    ' Text values have embedded single quotes doubled, so an item named 5' Rod is
                    ' sent as '5'' Rod'. Numbers are concatenated unquoted, and the last value is
                    ' always an empty string.
                    str = "Insert into tempPendingRefDet VALUES (#" & CDate(fltrdate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltrrefno & "", "'", "''") & "'," & fltrrefcode & "," & fltritemcode & "," & fltrrectype & "," & fltrvchcode & ",'" & Replace(fltrpara1 & "", "'", "''") & "','" & Replace(fltrpara2 & "", "'", "''") & "','" & Replace(fltrpara3 & "", "'", "''") & "','" & Replace(fltrpara4 & "", "'", "''") & "','" & Replace(fltrpara5 & "", "'", "''") & "'," & fltrpndngqty & ",#" & CDate(fltrduedate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltritemname & "", "'", "''") & "','" & Replace(fltrpartyname & "", "'", "''") & "'," & fltritemsrno & "," & fltrsrno & "," & fltrv6 & ",'" & fltrt1 & "'," & fltrmccode & "," & fltrv4 & ",'" & Replace(fltrtrackingId & "", "'", "''") & "','')"

                    ' Each insert runs through RunTmpSqlQueryExecute, and its returned recordset
                    ' is closed at once so none stays open across iterations.
                    tmp_GenLed = C_EQ.RunTmpSqlQueryExecute(str, 1)
                    CloseIfOpen(tmp_GenLed)
                End If
            Else

                ' Else branch for every other temprectype. It writes the same cell sequence as
                ' above, except that the final cell is the formatted duedated.
                If GenLed.Fields("pendingqty").Value > 0 Then
                    ff(cntr) = Format(GenLed.Fields("dated").Value, "dd-MM-yyyy")
                    cntr = cntr + 1

                    If ConfInventoryVij.EnableJobCardNo = True And tempvchtype <> 42 Then
                        ff(cntr) = GenLed.Fields("trackjobcard").Value
                        cntr = cntr + 1
                    End If


                    ff(cntr) = GenLed.Fields("jobid").Value
                    cntr = cntr + 1
                    ff(cntr) = GenLed.Fields("Pname").Value
                    cntr = cntr + 1
                    ff(cntr) = GenLed.Fields("subiname").Value
                    cntr = cntr + 1

                    ff(cntr) = GenLed.Fields("TrackingId").Value
                    cntr = cntr + 1

                    If ConfInventoryVij.ParameterDetails = True Then
                        If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para4").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        Else
                            If Not IsDBNull(GenLed.Fields("para1").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para2").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para3").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para4").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                            If Not IsDBNull(GenLed.Fields("para5").Value) Then
                                ff(cntr) = C_MS.MasterParameterCode2Name(GenLed.Fields("para5").Value)
                                cntr = cntr + 1
                            Else
                                ff(cntr) = ""
                                cntr = cntr + 1
                            End If
                        End If
                        '---------------------------------------------------------
                    End If
                    If GenLed.Fields("pendingqty").Value < 0 Then
                        ff(cntr) = KPCurrencyFormat(GenLed.Fields("pendingqty").Value * -1, 2)
                        cntr = cntr + 1
                    Else
                        ff(cntr) = KPCurrencyFormat(GenLed.Fields("pendingqty").Value, 2)
                        cntr = cntr + 1
                    End If


                    ' The Due Date cell shows duedated as dd-MM-yyyy; both the TrackFinishGoods
                    ' and the vchjobdetails queries return that field.
                    ff(cntr) = Format(GenLed.Fields("duedated").Value, "dd-MM-yyyy")
                    cntr = cntr + 1

                    Lst = New ListViewItem(ff)
                    Lst.Tag = GenLed.Fields("vchcode").Value & ";" & GenLed.Fields("refcode").Value & ";" & GenLed.Fields("srno").Value & ";" & GenLed.Fields("subiname").Value & ";"
                    MastList.Items.Add(Lst)

                    fltrdate = GenLed.Fields("dated").Value : fltrrefno = GenLed.Fields("jobid").Value : fltrrefcode = GenLed.Fields("refcode").Value : fltritemcode = GenLed.Fields("itemcode").Value : fltrpartycode = GenLed.Fields("partycode").Value : fltrrectype = GenLed.Fields("rectype").Value : fltrvchcode = GenLed.Fields("vchcode").Value : fltrmccode = 0
                    If Not IsDBNull(GenLed.Fields("para1").Value) Then
                        fltrpara1 = C_MS.MasterParameterCode2Name(GenLed.Fields("para1").Value)
                    Else
                        fltrpara1 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para2").Value) Then
                        fltrpara2 = C_MS.MasterParameterCode2Name(GenLed.Fields("para2").Value)
                    Else
                        fltrpara2 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para3").Value) Then
                        fltrpara3 = C_MS.MasterParameterCode2Name(GenLed.Fields("para3").Value)
                    Else
                        fltrpara3 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para4").Value) Then
                        fltrpara4 = C_MS.MasterParameterCode2Name(GenLed.Fields("para4").Value)
                    Else
                        fltrpara4 = ""
                    End If
                    If Not IsDBNull(GenLed.Fields("para5").Value) Then
                        fltrpara5 = C_MS.MasterParameterCode2Name(GenLed.Fields("para5").Value)
                    Else
                        fltrpara5 = ""
                    End If

                    fltrv4 = 0
                    If ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                        fltrt1 = ""
                    Else
                        fltrt1 = ""
                    End If
                    ' Here the stored due date is duedated, matching the visible cell.
                    fltrpndngqty = GenLed.Fields("pendingqty").Value : fltrduedate = GenLed.Fields("duedated").Value : fltritemname = GenLed.Fields("subiname").Value
                    fltrpartyname = GenLed.Fields("Pname").Value : fltrtrackingId = GenLed.Fields("TrackingId").Value
                    ' fltritemsrno comes from itemsrno. TrackFinishGoods queries return it as 0
                    ' and vchjobdetails queries return the real item serial; NULL becomes 0.
                    If Not IsDBNull(GenLed.Fields("itemsrno").Value) Then
                        fltritemsrno = GenLed.Fields("itemsrno").Value
                    Else
                        fltritemsrno = 0
                    End If

                    If Not IsDBNull(GenLed.Fields("srno").Value) Then
                        fltrsrno = GenLed.Fields("srno").Value
                    Else
                        fltrsrno = 0
                    End If
                    fltrv6 = 11
                    ' Same 23-value INSERT as the first branch, so any change to the temp table's
                    ' columns has to be made in both.
                    str = "Insert into tempPendingRefDet VALUES (#" & CDate(fltrdate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltrrefno & "", "'", "''") & "'," & fltrrefcode & "," & fltritemcode & "," & fltrrectype & "," & fltrvchcode & ",'" & Replace(fltrpara1 & "", "'", "''") & "','" & Replace(fltrpara2 & "", "'", "''") & "','" & Replace(fltrpara3 & "", "'", "''") & "','" & Replace(fltrpara4 & "", "'", "''") & "','" & Replace(fltrpara5 & "", "'", "''") & "'," & fltrpndngqty & ",#" & CDate(fltrduedate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltritemname & "", "'", "''") & "','" & Replace(fltrpartyname & "", "'", "''") & "'," & fltritemsrno & "," & fltrsrno & "," & fltrv6 & ",'" & fltrt1 & "'," & fltrmccode & "," & fltrv4 & ",'" & Replace(fltrtrackingId & "", "'", "''") & "','')"

                    tmp_GenLed = C_EQ.RunTmpSqlQueryExecute(str, 1)
                    CloseIfOpen(tmp_GenLed)
                End If
            End If
            ' MoveNext runs for every row, listed or skipped, so the loop always reaches EOF.
            GenLed.MoveNext()
        End While
        ' Closes GenLed once all rows have been read.
        CloseIfOpen(GenLed)



    End Sub

    ''' <summary>
    ''' Closes a recordset only when it exists and is open. ADO raises an error when Close is called
    ''' on a recordset that is already closed, so results of the DELETE and INSERT calls pass
    ''' through this check instead of being closed directly.
    ''' </summary>
    Private Sub CloseIfOpen(ByVal rs As ADODB.Recordset)
        If rs IsNot Nothing AndAlso rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
    End Sub

End Class
