' Fills the MastList check-box ListView with pending job-work lines for one party and copies each
' shown line into the tempPendingRefDet working table. LoadJobWorkOutVch first empties the list
' and that table. It then builds columns whose number depends on the configured inventory
' parameters. Next it picks one SQL query from the values temprectype and tempvchtype and from the
' configuration flags, and walks the rows that query returns. Each row with a positive pending
' quantity becomes one ListView item, with codes joined by semicolons in its Tag. The same values
' are staged in the fltr fields and written out through an Insert statement. temprectype,
' tempvchtype, temppartycode, tmpDate and tempMCcode must hold the intended voucher before the
' call.
Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds everything on each call, so calling it again replaces the items, the columns and
    ''' the temp rows instead of adding to them. The list is emptied and the temp table is cleared
    ''' before any query runs.
    ''' </summary>
    Private Sub LoadJobWorkOutVch(ByVal refn As String)

        ' Columns are cleared as well as items because the parameter columns added below can
        ' differ between calls when the configuration changes.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        Dim rsEntry As New ADODB.Recordset
        Dim Sqlstr, str, strsql, strsql1 As String
        Dim Li As ListViewItem

        ' The delete runs before anything is inserted, so after the call tempPendingRefDet holds
        ' only the rows this call inserted, one per item added to MastList.
        Sqlstr = "Delete  from tempPendingRefDet"
        rsEntry = C_EQ.RunSqlQueryExecute(Sqlstr, 1, 0, "")

        Dim rsTemp22 As New ADODB.Recordset

        'Add the columns of the MastList ListView
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)

        ' Parameter columns appear only when ParameterDetails is on. NumberofParameter values 1 to
        ' 4 add that many columns, and any other value, such as 0 or 6, adds all five. For
        ' example, 3 gives Date, Job ID, Item Name, Para1, Para2, Para3, Pen. Qty. and Due Date,
        ' which is eight columns.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Right)
            Else
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Right)
                MastList.Columns.Add("Para5", hsize5, HorizontalAlignment.Right)
            End If
        End If

        ' These two columns always come after the parameter columns. The row-filling code writes
        ' its values in this same order, so each sub-item lands under the right header.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)


        ' With the flag on, two date caps are built from tmpDate. strsql1 limits the listed rows
        ' by their own dated column, and strsql limits the rows summed into pendingqty through the
        ' alias v. getLongDate's result is pasted into the SQL unquoted. With the flag off both
        ' strings are empty and no date limit applies.
        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_ShowPendingOrderTillVchDate = True Then
            strsql1 = " and dated<=" & C_MS.getLongDate(Format(tmpDate, "dd-MMM-yyyy")) & ""
            strsql = " and v.dated<=" & C_MS.getLongDate(Format(tmpDate, "dd-MMM-yyyy")) & ""
        Else
            strsql1 = ""
            strsql = ""
        End If

        ' a has 21 slots, and one row fills at most ten of them: three fixed cells, up to five
        ' parameter cells, quantity and due date. Only a(0) to a(10) are reset for each row, which
        ' covers every slot that is ever filled.
        Dim a(20) As String
        'Set the properties of the MastList ListView
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Dim j As Integer
        j = 0

        Dim rsTemp As New ADODB.Recordset
        Dim rsTemp4 As New ADODB.Recordset
        ' The conditions are tested top to bottom and the first match wins. For temprectype 29
        ' with tempvchtype 4, the first query is used whenever EnableJobWorkIn_TrackFinishGoods is
        ' on. If it is off and both job-work-out flags are on, the second query is used. Otherwise
        ' the plain temprectype = 29 branch below runs, and its query text matches the first one.
        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 29 And tempvchtype = 4) Then
            ' The inner select groups TrackFinishGoods rows of rectype 11 for the party and looks
            ' up the item name from master1 with mastertype 6. pendingqty is the sum of v1 over
            ' the rectype 11 rows with the same itemcode and jobid. itemsrno is the constant 0,
            ' and the result is ordered by dated, jobid and item name.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype = " & 11 & ") as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype = " & 11 & " and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise = True And (temprectype = 29 And tempvchtype = 4) Then
            ' Same shape as the first query, but rectype 11 and rectype 7 are both taken in the
            ' listed rows and in the pendingqty sum. Each row therefore shows the combined total
            ' of both rectypes for its item and job.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype in(" & 11 & "," & 7 & ")) as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype in(" & 11 & "," & 7 & ") and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 12 And tempvchtype = 11) Then
            ' The listed rows are rectype 29, while pendingqty sums the rectype 28 rows with the
            ' same item and job. A rectype 29 row is shown only when that rectype 28 total is
            ' positive.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype = " & 28 & ") as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype = " & 29 & " and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)

        ElseIf tempvchtype = 11 And temprectype = 20 Then
            ' This query reads vchjobdetails, where mastercode2 is compared with the party,
            ' mastercode and mastercode1 give the two item names, and series comes from tran1 by
            ' vchcode. qty sums method 1 rows, while pendingqty sums every method. Both sums cover
            ' rectype 800 rows that share refcode, jobid, mastercode1 and mastercode2. Only
            ' pendingqty is read by the loop below.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,mastercode,mastercode1,rectype,itemsrno,srno,(select name from master1 as m where m.code=vchjobdetails.mastercode and mastertype=6) as mainIname,(select name from master1 as m where m.code=vchjobdetails.mastercode1 and mastertype=6) as subIname,vchcode,(select seriescode from tran1 as t where t.v1=" & temppartycode & "  and t.vchcode=vchjobdetails.vchcode) as series,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & strsql & " and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid and v.method=1 and v.refcode=vchjobdetails.refcode and v.rectype = " & 800 & ") as qty,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & strsql & " and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid and v.refcode=vchjobdetails.refcode and v.rectype = " & 800 & ") as pendingqty,para1,para2,para3,para4,para5 from vchjobdetails where method=1 and rectype = " & 800 & " and mastercode2= " & temppartycode & " " & strsql1 & " group by dated,jobid,mastercode,itemsrno,srno,mastercode1,rectype,vchcode,mastercode2,duedated,refcode,para1,para2,para3,para4,para5) as v order by refcode,dated,itemsrno,jobid,mainIname,subiname", 1)

        ElseIf tempvchtype = 4 And temprectype = 4 Then
            ' Same shape as the rectype 800 query, but the sums cover rectype 802. The listed rows
            ' are picked by vchtype 11 or 12 with method 1 instead of by rectype.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,mastercode,mastercode1,rectype,itemsrno,srno,(select name from master1 as m where m.code=vchjobdetails.mastercode and mastertype=6) as mainIname,(select name from master1 as m where m.code=vchjobdetails.mastercode1 and mastertype=6) as subIname,vchcode,(select seriescode from tran1 as t where t.v1=" & temppartycode & "  and t.vchcode=vchjobdetails.vchcode) as series,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & strsql & " and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid and v.method=1 and v.refcode=vchjobdetails.refcode and v.rectype = " & 802 & ") as qty,(Select sum(v1) from vchjobdetails as v where v.mastercode1=vchjobdetails.mastercode1 " & strsql & " and v.mastercode2=vchjobdetails.mastercode2   and v.jobid=vchjobdetails.jobid and v.refcode=vchjobdetails.refcode and v.rectype = " & 802 & ") as pendingqty,para1,para2,para3,para4,para5 from vchjobdetails where vchtype in(11,12) and method=1  and mastercode2= " & temppartycode & " " & strsql1 & " group by dated,jobid,mastercode,itemsrno,srno,mastercode1,rectype,vchcode,mastercode2,duedated,refcode,para1,para2,para3,para4,para5) as v order by refcode,dated,itemsrno,jobid,mainIname,subiname", 1)

        ElseIf temprectype = 11 Then
            ' Reached only when none of the conditions above hold. The rows and the sum both use
            ' rectype 29, where the temprectype 29 branch uses rectype 11.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype = " & 29 & ") as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype = " & 29 & " and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)

        ElseIf temprectype = 29 Then

            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype = " & 11 & ") as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype = " & 11 & " and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)

        ElseIf temprectype = 45 Then
            ' The listed rows are also limited to mccode = tempMCcode. The pendingqty sum matches
            ' only item, job and rectype 45, so it is not limited by mccode.
            rsTemp = C_EQ.RunSqlQueryReturn("select * from(select refcode,dated,duedated,jobid,itemcode,partycode,rectype,0 as itemsrno,srno,(select name from master1 as m where m.code=TrackFinishGoods.itemcode and mastertype=6) as subIname,vchcode,seriescode,(Select sum(v1) from TrackFinishGoods as v where v.itemcode=TrackFinishGoods.itemcode " & strsql & " and v.jobid=TrackFinishGoods.jobid and v.rectype = " & 45 & ") as pendingqty,par1 as para1,par2 as para2,par3 as para3,par4 as para4,par5 as para5 from TrackFinishGoods where rectype = " & 45 & " and mccode=" & tempMCcode & " and partycode= " & temppartycode & " " & strsql1 & " group by refcode,dated,jobid,itemcode,srno,rectype,vchcode,partycode,seriescode,duedated,par1,par2,par3,par4,par5) as v order by dated,jobid,subIname", 1)
        End If
        Dim pendqty, TotalOrderQty As Double
        pendqty = 0
        TotalOrderQty = 0
        ' One pass per query row. Each pass clears the first eleven cells and sets j back to 0, so
        ' j always points at the next free cell and no text carries over from the row before.
        While rsTemp.EOF = False
            a(0) = "" : a(1) = "" : a(2) = "" : a(3) = "" : a(4) = "" : a(5) = "" : a(6) = "" : a(7) = "" : a(8) = "" : a(9) = "" : a(10) = ""
            j = 0

            ' Picks the row layout to match the query used. temprectype 11, 29 and 45, and 12 with
            ' vchtype 11, are the TrackFinishGoods queries, which have itemcode but no mastercode1
            ' or duedated. Every other matched branch reads vchjobdetails.
            If temprectype = 11 Or temprectype = 29 Or temprectype = 45 Or (temprectype = 12 And tempvchtype = 11) Then
                ' Rows whose pending total is zero or negative are skipped, so they appear neither
                ' in the list nor in the temp table.
                If rsTemp.Fields("pendingqty").Value > 0 Then
                    a(j) = Format(rsTemp.Fields("dated").Value, "dd-MM-yyyy") : j = j + 1
                    a(j) = rsTemp.Fields("jobid").Value : j = j + 1
                    a(j) = rsTemp.Fields("subiname").Value : j = j + 1

                    ' Follows the same NumberofParameter cases as the headers, so the number of
                    ' parameter cells matches the number of parameter columns. A null code gives
                    ' an empty cell. Any other code is turned into a name through
                    ' C_MS.MasterParameterCode2Name.
                    If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                            If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                            If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then

                            If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If
                        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then

                            If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If
                        Else
                            If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If

                            If IsDBNull(rsTemp.Fields("para5").Value) = False Then
                                a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para5").Value) : j = j + 1
                            Else
                                a(j) = "" : j = j + 1
                            End If
                        End If
                    End If

                    ' The quantity cell holds the pending total after KPCurrencyFormat with 2 as
                    ' its second argument. The raw value is kept separately for the temp table.
                    If rsTemp.Fields("pendingqty").Value < 0 Then
                        a(j) = KPCurrencyFormat(rsTemp.Fields("pendingqty").Value, 2) * -1
                        j = j + 1
                    Else
                        a(j) = KPCurrencyFormat(rsTemp.Fields("pendingqty").Value, 2)
                        j = j + 1
                    End If
                    ' The Due Date cell stays blank in this layout but still takes its slot, which
                    ' keeps the cells lined up with the headers.
                    a(j) = "" : j = j + 1

                    ' The ListViewItem constructor uses a(0) as the item text and the remaining
                    ' entries as sub-items in column order.
                    Li = New ListViewItem(a)
                    ' The Tag reads vchcode;jobid;srno; with a trailing semicolon. For example,
                    ' vchcode 120, jobid J7 and srno 3 give "120;J7;3;", which splits on ";" into
                    ' four parts, the last one empty.
                    Li.Tag = rsTemp.Fields("vchcode").Value & ";" & rsTemp.Fields("jobid").Value & ";" & rsTemp.Fields("srno").Value & ";"

                    MastList.Items.Add(Li)

                    ' The fltr fields are staged here and then pasted positionally into the
                    ' Insert. The VALUES list has no column names and 23 values, so their order
                    ' must match the column order of tempPendingRefDet.
                    fltrdate = rsTemp.Fields("dated").Value
                    fltrrefno = rsTemp.Fields("jobid").Value
                    ' This layout always stores -1 as the ref code. The vchjobdetails layout
                    ' stores the row's refcode instead.
                    fltrrefcode = -1
                    fltritemcode = rsTemp.Fields("itemcode").Value
                    fltrrectype = rsTemp.Fields("rectype").Value
                    fltrvchcode = rsTemp.Fields("vchcode").Value
                    fltrmccode = 0
                    ' All five parameter names are stored whatever NumberofParameter is, because
                    ' every query returns para1 to para5. The display, by contrast, shows only the
                    ' configured count.
                    If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                        fltrpara1 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value)
                    Else
                        fltrpara1 = ""
                    End If

                    If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                        fltrpara2 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value)
                    Else
                        fltrpara2 = ""
                    End If

                    If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                        fltrpara3 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value)
                    Else
                        fltrpara3 = ""
                    End If

                    If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                        fltrpara4 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value)
                    Else
                        fltrpara4 = ""
                    End If

                    If IsDBNull(rsTemp.Fields("para5").Value) = False Then
                        fltrpara5 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para5").Value)
                    Else
                        fltrpara5 = ""
                    End If


                    fltrv4 = 0


                    If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                        fltrt1 = ""
                    Else
                        fltrt1 = ""
                    End If

                    ' The raw pending total is stored here, not the formatted display text.
                    fltrpndngqty = rsTemp.Fields("pendingqty").Value
                    ' In this layout the stored due date is the row's own dated value, because
                    ' these queries return no duedated column to the loop.
                    fltrduedate = rsTemp.Fields("dated").Value
                    fltritemname = rsTemp.Fields("subiname").Value
                    fltrpartyname = ""
                    ' Both the item serial and the serial come from srno here, because these
                    ' queries return itemsrno only as the constant 0. A null srno stores 0 in
                    ' both.
                    If IsDBNull(rsTemp.Fields("srno").Value) = False Then
                        fltritemsrno = rsTemp.Fields("srno").Value
                    Else
                        fltritemsrno = 0
                    End If

                    If IsDBNull(rsTemp.Fields("srno").Value) = False Then
                        fltrsrno = rsTemp.Fields("srno").Value
                    Else
                        fltrsrno = 0
                    End If

                    ' fltrv6 is 11 for every row inserted by this method, in both layouts.
                    fltrv6 = 11
                    ' Dates are written as #MM/dd/yyyy# literals using the invariant culture, so
                    ' month and day never swap with the user's regional settings. Text values have
                    ' each single quote doubled, so a name containing an apostrophe stays one
                    ' string literal. The last two values are always empty strings.
                    str = "Insert into tempPendingRefDet VALUES (#" & CDate(fltrdate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltrrefno & "", "'", "''") & "'," & fltrrefcode & "," & fltritemcode & "," & fltrrectype & "," & fltrvchcode & ",'" & Replace(fltrpara1 & "", "'", "''") & "','" & Replace(fltrpara2 & "", "'", "''") & "','" & Replace(fltrpara3 & "", "'", "''") & "','" & Replace(fltrpara4 & "", "'", "''") & "','" & Replace(fltrpara5 & "", "'", "''") & "'," & fltrpndngqty & ",#" & CDate(fltrduedate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltritemname & "", "'", "''") & "','" & fltrpartyname & "'," & fltritemsrno & "," & fltrsrno & "," & fltrv6 & ",'" & fltrt1 & "'," & fltrmccode & "," & fltrv4 & ",'','')"

                    ' One Insert runs for each displayed row, immediately after the item is added.
                    ' This keeps the temp table and the list in step row for row.
                    rsTemp22 = C_EQ.RunTmpSqlQueryExecute(str, 1)

                End If
            ElseIf rsTemp.Fields("pendingqty").Value > 0 Then
                ' The first three cells are the date formatted as dd-MM-yyyy, the job id, and the
                ' sub-item name from mastercode1. The main item name is not shown.
                a(j) = Format(rsTemp.Fields("dated").Value, "dd-MM-yyyy") : j = j + 1
                a(j) = rsTemp.Fields("jobid").Value : j = j + 1
                a(j) = rsTemp.Fields("subiname").Value : j = j + 1

                ' Parameter cells follow the header logic again, one cell per configured
                ' parameter, with a blank cell for a null code.
                If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                        If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                        If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then

                        If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then

                        If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If
                    Else
                        If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                        If IsDBNull(rsTemp.Fields("para5").Value) = False Then
                            a(j) = C_MS.MasterParameterCode2Name(rsTemp.Fields("para5").Value) : j = j + 1
                        Else
                            a(j) = "" : j = j + 1
                        End If

                    End If
                End If

                If rsTemp.Fields("pendingqty").Value < 0 Then
                    a(j) = KPCurrencyFormat(rsTemp.Fields("pendingqty").Value, 2) * -1
                    j = j + 1
                Else
                    a(j) = KPCurrencyFormat(rsTemp.Fields("pendingqty").Value, 2)
                    j = j + 1
                End If
                ' Unlike the TrackFinishGoods layout, this one fills the Due Date column from the
                ' row's duedated value.
                a(j) = Format(rsTemp.Fields("duedated").Value, "dd-MM-yyyy") : j = j + 1

                Li = New ListViewItem(a)
                ' Here the Tag's second part is refcode, not jobid, for example "120;55;3;".
                ' Anything reading the Tag must know which layout produced it.
                Li.Tag = rsTemp.Fields("vchcode").Value & ";" & rsTemp.Fields("refcode").Value & ";" & rsTemp.Fields("srno").Value & ";"

                MastList.Items.Add(Li)

                fltrdate = rsTemp.Fields("dated").Value
                fltrrefno = rsTemp.Fields("jobid").Value
                ' This layout stores the real refcode, and it takes the item code from
                ' mastercode1, the same sub-item whose name is shown.
                fltrrefcode = rsTemp.Fields("refcode").Value
                fltritemcode = rsTemp.Fields("mastercode1").Value
                fltrrectype = rsTemp.Fields("rectype").Value
                fltrvchcode = rsTemp.Fields("vchcode").Value
                fltrmccode = 0
                ' All five parameter names are stored whatever the configured count, as in the
                ' other layout.
                If IsDBNull(rsTemp.Fields("para1").Value) = False Then
                    fltrpara1 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para1").Value)
                Else
                    fltrpara1 = ""
                End If

                If IsDBNull(rsTemp.Fields("para2").Value) = False Then
                    fltrpara2 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para2").Value)
                Else
                    fltrpara2 = ""
                End If

                If IsDBNull(rsTemp.Fields("para3").Value) = False Then
                    fltrpara3 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para3").Value)
                Else
                    fltrpara3 = ""
                End If

                If IsDBNull(rsTemp.Fields("para4").Value) = False Then
                    fltrpara4 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para4").Value)
                Else
                    fltrpara4 = ""
                End If

                If IsDBNull(rsTemp.Fields("para5").Value) = False Then
                    fltrpara5 = C_MS.MasterParameterCode2Name(rsTemp.Fields("para5").Value)
                Else
                    fltrpara5 = ""
                End If


                fltrv4 = 0

                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                    fltrt1 = ""
                Else
                    fltrt1 = ""
                End If

                fltrpndngqty = rsTemp.Fields("pendingqty").Value
                ' The stored due date is duedated, matching the displayed Due Date cell.
                fltrduedate = rsTemp.Fields("duedated").Value
                fltritemname = rsTemp.Fields("subiname").Value
                fltrpartyname = ""
                ' The item serial comes from the query's own itemsrno column, apart from srno. A
                ' null value in either stores 0.
                If IsDBNull(rsTemp.Fields("itemsrno").Value) = False Then
                    fltritemsrno = rsTemp.Fields("itemsrno").Value
                Else
                    fltritemsrno = 0
                End If

                If IsDBNull(rsTemp.Fields("srno").Value) = False Then
                    fltrsrno = rsTemp.Fields("srno").Value
                Else
                    fltrsrno = 0
                End If

                fltrv6 = 11
                ' Same 23-value positional Insert as the other layout, with the same date and
                ' quote handling, so the two layouts fill the same table columns.
                str = "Insert into tempPendingRefDet VALUES (#" & CDate(fltrdate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltrrefno & "", "'", "''") & "'," & fltrrefcode & "," & fltritemcode & "," & fltrrectype & "," & fltrvchcode & ",'" & Replace(fltrpara1 & "", "'", "''") & "','" & Replace(fltrpara2 & "", "'", "''") & "','" & Replace(fltrpara3 & "", "'", "''") & "','" & Replace(fltrpara4 & "", "'", "''") & "','" & Replace(fltrpara5 & "", "'", "''") & "'," & fltrpndngqty & ",#" & CDate(fltrduedate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & Replace(fltritemname & "", "'", "''") & "','" & fltrpartyname & "'," & fltritemsrno & "," & fltrsrno & "," & fltrv6 & ",'" & fltrt1 & "'," & fltrmccode & "," & fltrv4 & ",'','')"

                rsTemp22 = C_EQ.RunTmpSqlQueryExecute(str, 1)

            End If

            ' The cursor moves forward for every row, skipped or shown. Without this step the
            ' While loop would never reach EOF.
            rsTemp.MoveNext()
        End While

    End Sub

End Class
