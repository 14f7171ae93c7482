''' <summary>
''' Posts offsetting "Ref. Cleared" rows into VchJobDetails for job-work references, for either
''' inward (vchtype 4) or outward (vchtype 11) job work as chosen by JobWorkType. Load fills the
''' account and item range pickers and sets the date boxes to the first and last voucher dates of
''' that type. The two Text_Change handlers show the name or group picker that matches each range
''' choice. On Save, after a confirm dialog, it selects method=1 rows that match the dates and
''' filters and whose reference still has a positive V1 total. For each such row it inserts a row
''' with negated quantity totals dated on the cleared date. JobWorkType must be set before the form
''' loads.
''' </summary>
Public Class frmClearJobWorkInRef
    ''' <summary>
    ''' Only the exact values "IN" and "Out" are recognised. They choose vchtype 4 or 11 in every
    ''' query and pick the title text.
    ''' </summary>
    Public JobWorkType As String
    Private Sub frmClearJobWorkInRef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form fills the screen width and the screen height less 112, placed 22 pixels from
        ' the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22


        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        If JobWorkType = "IN" Then
            KpBackScreen1.lblTitle.Text = "Cleared Pending Job Id In Ref."
        ElseIf JobWorkType = "Out" Then
            KpBackScreen1.lblTitle.Text = "Cleared Pending Job Id Out Ref."
        End If
        '-------------------- Account ---------
        txtAccRange.ListBox1.Items.Clear()
        ' Each range picker offers All, Name or Group. With All, the name and group pickers stay
        ' hidden until the matching Text_Change handler reveals one.
        txtAccRange.ListBox1.Items.Add("All")
        txtAccRange.ListBox1.Items.Add("Name")
        txtAccRange.ListBox1.Items.Add("Group")
        txtAccRange.ListBox1.Text = "All"
        txtAccRange.TextBox1.Text = "All"
        Label3.Enabled = False
        txtAccName.Visible = False
        Label4.Enabled = False
        txtAccGroup.Visible = False
        '--------------- Item ----------------
        txtItmRange.ListBox1.Items.Clear()
        txtItmRange.ListBox1.Items.Add("All")
        txtItmRange.ListBox1.Items.Add("Name")
        txtItmRange.ListBox1.Items.Add("Group")
        txtItmRange.ListBox1.Text = "All"
        txtItmRange.TextBox1.Text = "All"
        Label6.Enabled = False
        txtItmName.Visible = False
        Label7.Enabled = False
        txtItmGrp.Visible = False
        ' Every date box takes the books-from date as TextDateBefore and the configured date
        ' format, and starts at today's date in dd-MM-yyyy.
        txtStartDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtStartDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtStartDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")

        txtEndDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtEndDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtEndDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")

        txtClearedDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtClearedDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtClearedDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")

        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset
        Dim TempSQuery As String
        ' The earliest voucher date of the chosen type replaces today as the start date.
        If JobWorkType = "IN" Then
            TempSQuery = "select top 1 dated from VchJobDetails where vchtype=4 order by dated asc"
        ElseIf JobWorkType = "Out" Then
            TempSQuery = "select top 1 dated from VchJobDetails where vchtype=11 order by dated asc"
        End If
        rsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn(TempSQuery, 1)
        ' With no vouchers of that type the start date stays at today, and the end and cleared
        ' dates do too.
        If rsTemp.RecordCount > 0 Then
            txtStartDate.TextBox1.Text = Format(rsTemp.Fields("dated").Value, "dd-MM-yyyy")
        End If

        If JobWorkType = "IN" Then
            ' The latest voucher date of the chosen type becomes the end date. Together with the
            ' start date, the default range spans every voucher of that type.
            TempSQuery = "select top 1 dated from VchJobDetails where vchtype=4 order by dated desc"
        ElseIf JobWorkType = "Out" Then
            TempSQuery = "select top 1 dated from VchJobDetails where vchtype=11 order by dated desc"
        End If
        rsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn(TempSQuery, 1)
        If rsTemp.RecordCount > 0 Then
            txtEndDate.TextBox1.Text = Format(rsTemp.Fields("dated").Value, "dd-MM-yyyy")
            ' The cleared date defaults to the latest voucher date, so the offsetting rows land on
            ' or after every row they clear.
            txtClearedDate.TextBox1.Text = Format(rsTemp.Fields("dated").Value, "dd-MM-yyyy")
        End If
    End Sub
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtAccRange_Text_Change(sender As Object, e As EventArgs) Handles txtAccRange.Text_Change
        '-------------------- Account ---------
        If txtAccRange.TextBox1.Text = "All" Then
            Label3.Enabled = False
            txtAccName.Visible = False
            Label4.Enabled = False
            txtAccGroup.Visible = False
        ElseIf txtAccRange.TextBox1.Text = "Name" Then
            Label3.Enabled = True
            txtAccName.Visible = True
            Label4.Enabled = False
            txtAccGroup.Visible = False
        ElseIf txtAccRange.TextBox1.Text = "Group" Then
            Label3.Enabled = False
            txtAccName.Visible = False
            Label4.Enabled = True
            txtAccGroup.Visible = True
        End If
    End Sub

    Private Sub txtItmRange_Text_Change(sender As Object, e As EventArgs) Handles txtItmRange.Text_Change
        '----------------- Item Name Start -----------
        If txtItmRange.TextBox1.Text = "All" Then
            Label6.Enabled = False
            txtItmName.Visible = False
            Label7.Enabled = False
            txtItmGrp.Visible = False
        ElseIf txtItmRange.TextBox1.Text = "Name" Then
            Label6.Enabled = True
            txtItmName.Visible = True
            Label7.Enabled = False
            txtItmGrp.Visible = False
        ElseIf txtItmRange.TextBox1.Text = "Group" Then
            Label6.Enabled = False
            txtItmName.Visible = False
            Label7.Enabled = True
            txtItmGrp.Visible = True
        End If
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' YesNoClick is reset before the dialog, so a dialog closed without a choice keeps 0 and
        ' the process aborts. A result of 0 or 27 stops here.
        CompInfo.YesNoClick = 0
        frmMsgOkCancel.MsgImg.Image = My.Resources.Question
        frmMsgOkCancel.lblTitle.Text = "Process Start "
        frmMsgOkCancel.lblMsg.Text = "Do You Want to Clear Ref. Acconding to Filter ? "
        frmMsgOkCancel.ShowDialog(Me)
        frmMsgOkCancel.Dispose()
        If (CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27) Then
            Exit Sub
        End If
        ' Stays disabled during the loop, because DoEvents would otherwise let Save be clicked
        ' again mid-run.
        cmdSave.Enabled = False

        Dim sqlq As String
        ' The inner query returns one row per VchJobDetails row, each with its own columns copied
        ' later into the insert.
        sqlq = "select * from (select refcode,Jobid,[ProcessID],[MasterCode],[MasterCode1],[MasterCode2],[MasterCode3]"
        sqlq &= ",[V2],[V4],[V5],[V6],[V7],[V9],[V10],[V11],[V12],[V14],[V16],[V17],[V18],[V19],[V20],RecType"
        sqlq &= ",EnableParaBom,Para1,Para2,Para3,Para4,Para5"
        ' These correlated sums cover every row sharing the refcode, whatever its type, date or
        ' method, so earlier clearing rows are included. Example: V1 of 10 and 5 gives mqty 15.
        ' After a clearing row of -15 the sum is 0 and the mqty>0 filter drops the reference next
        ' time.
        sqlq &= ",(select sum(VJD.V1) from VchJobDetails as VJD where VJD.refcode=VchJobDetails.refcode) as mqty"
        sqlq &= ",(select sum(VJD.V3) from VchJobDetails as VJD where VJD.refcode=VchJobDetails.refcode) as Aqty"
        sqlq &= ",(select sum(VJD.V8) from VchJobDetails as VJD where VJD.refcode=VchJobDetails.refcode) as Sqty"
        sqlq &= ",(select sum(VJD.V13) from VchJobDetails as VJD where VJD.refcode=VchJobDetails.refcode) as m1qty"
        ' Both date bounds are inclusive and pass through KP_DateQry to become SQL date literals.
        sqlq &= "  from VchJobDetails " &
            " where dated >= " & GlobalVariables.KP_DateQry(txtStartDate.TextBox1.Text, 0) &
            " and dated <= " & GlobalVariables.KP_DateQry(txtEndDate.TextBox1.Text, 0) & " "
        If JobWorkType = "IN" Then
            ' method=1 limits the selection to source rows, because the rows inserted below use
            ' method 2.
            sqlq &= " and vchtype=4 and method=1 "
        ElseIf JobWorkType = "Out" Then
            sqlq &= " and vchtype=11 and method=1 "
        End If
        If txtAccRange.TextBox1.Text = "All" Then
            sqlq &= ""
        ElseIf txtAccRange.TextBox1.Text = "Name" Then
            ' The account name is turned into its master code (type 2) and matched against
            ' mastercode2.
            sqlq &= " and mastercode2 = " & GlobalConstant.C_MS.MasterName2Code(txtAccName.TextBox1.Text, 2, 0) & ""
        ElseIf txtAccRange.TextBox1.Text = "Group" Then
            ' The -1 closes the IN list, so the list stays valid even when getAccGrp adds no
            ' codes.
            sqlq &= " and mastercode2 in ( select code from master1 where parentgrp in (" & ReportModule.getAccGrp(txtAccGroup.TextBox1.Text) & "-1))"
        End If
        If txtItmRange.TextBox1.Text = "All" Then
            sqlq &= ""
        ElseIf txtItmRange.TextBox1.Text = "Name" Then
            ' The item name is turned into its master code (type 6) and matched against
            ' mastercode1, with the group case below built the same way as for accounts.
            sqlq &= " and mastercode1 = " & GlobalConstant.C_MS.MasterName2Code(txtItmName.TextBox1.Text, 6, 0) & ""
        ElseIf txtItmRange.TextBox1.Text = "Group" Then
            sqlq &= " and mastercode1 in ( select code from master1 where parentgrp in (" & ReportModule.getItemGrp(txtItmGrp.TextBox1.Text) & "-1))"
        End If
        ' The outer filter runs on the computed mqty, which is why the query is wrapped as a
        ' derived table v.
        sqlq &= " ) as v  where mqty>0  order by refcode"
        Dim rsjd As ADODB.Recordset
        rsjd = New ADODB.Recordset
        rsjd = GlobalConstant.C_EQ.RunSqlQueryReturn(sqlq, 1)
        Dim Bcnt As Integer
        Dim BalQty As Double
        ' Bcnt starts at 1, so the last row reports 100 percent. Example: with 4 rows the bar
        ' shows 25, 50, 75, 100.
        Bcnt = 1
        If rsjd.RecordCount > 0 Then
            KpBackScreen1.ProgBar.Visible = True
            While Not rsjd.EOF
                KpBackScreen1.ProgBar.Value = (Bcnt / rsjd.RecordCount) * 100
                Bcnt = Bcnt + 1
                Label2.Text = "Job Id : - " & rsjd.Fields("Jobid").Value
                ' Lets the progress bar and job label repaint between inserts.
                Application.DoEvents()
                '------------------ Process Cost --------
                BalQty = 0.0
                ' V5 times the reference's total V1, stored in V15. Example: V5 2.5 and mqty 40
                ' give 100.
                BalQty = rsjd.Fields("V5").Value * rsjd.Fields("mqty").Value
                Dim EnablePara As Integer
                EnablePara = 0
                ' Any nonzero EnableParaBom value is written as 1.
                If rsjd.Fields("EnableParaBom").Value <> 0 Then
                    EnablePara = 1
                End If
                Dim InsertSql As String
                InsertSql = ""
                ' Each Galaxy entry pairs a column name with an already formatted SQL value. The
                ' column list and value list below both walk this one list in the same order, so
                ' the entries must stay paired.
                Dim Galaxy As New List(Of NewGlobalConstant.Galaxy)
                Galaxy.Add(New NewGlobalConstant.Galaxy("[RefCode]", rsjd.Fields("refcode").Value))
                ' Fixed markers identify clearing rows: VchCode -1300, VchType 51 and VchNo "Ref.
                ' Cleared".
                Galaxy.Add(New NewGlobalConstant.Galaxy("[VchCode]", NewGlobalConstant.KP_DoubleValue("-1300", 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("VchType", NewGlobalConstant.KP_DoubleValue("51", 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue("Ref. Cleared")))
                ' Both Dated and DueDated take the cleared date, not the source row's dates.
                Galaxy.Add(New NewGlobalConstant.Galaxy("[Dated]", GlobalVariables.KP_DateQry(txtClearedDate.TextBox1.Text, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[DueDated]", GlobalVariables.KP_DateQry(txtClearedDate.TextBox1.Text, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[ProcessID]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("ProcessID").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[MasterCode]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("MasterCode").Value, 0)))

                Galaxy.Add(New NewGlobalConstant.Galaxy("[ItemSrNo]", NewGlobalConstant.KP_DoubleValue("1", 0)))
                ' Method 2 keeps these rows out of the method=1 selection above, while they still
                ' count in the refcode sums.
                Galaxy.Add(New NewGlobalConstant.Galaxy("[Method]", NewGlobalConstant.KP_DoubleValue("2", 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[JobID]", NewGlobalConstant.KP_StringValue(rsjd.Fields("JobID").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[SrNo]", NewGlobalConstant.KP_DoubleValue("1", 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[MasterCode1]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("MasterCode1").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[MasterCode2]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("MasterCode2").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[MasterCode3]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("MasterCode3").Value, 0)))
                ' V1, V3, V8 and V13 receive the negated refcode totals, so each of those totals
                ' nets to zero once this row exists. The other V columns are copied unchanged.
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V1]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("mqty").Value * -1, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V2]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V2").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V3]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("Aqty").Value * -1, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V4]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V4").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V5]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V5").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V6]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V6").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V7]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V7").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V8]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("Sqty").Value * -1, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V9]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V9").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V10]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V10").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V11]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V11").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V12]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V12").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V13]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("m1qty").Value * -1, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V14]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V14").Value, 0)))
                ' V15 takes the computed BalQty rather than the source row's V15.
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V15]", NewGlobalConstant.KP_DoubleValue(BalQty, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V16]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V16").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V17]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V17").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V18]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V18").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V19]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V19").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[V20]", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("V20").Value, 0)))
                ' The same Remarks text from KpTextBox1 goes on every inserted row.
                Galaxy.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue(KpTextBox1.TextBox1.Text)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("RecType", NewGlobalConstant.KP_DoubleValue(rsjd.Fields("RecType").Value, 0)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("EnableParaBom", EnablePara))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(rsjd.Fields("Para1").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(rsjd.Fields("Para2").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(rsjd.Fields("Para3").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(rsjd.Fields("Para4").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(rsjd.Fields("Para5").Value)))
                Galaxy.Add(New NewGlobalConstant.Galaxy("[GridSrNo]", NewGlobalConstant.KP_DoubleValue("0", 0)))
                ' The first loop builds the comma-separated column names, and the second builds
                ' the values in matching order.
                InsertSql = " INSERT INTO VchJobDetails ("
                For Inc = 0 To Galaxy.Count - 1
                    Dim ColItem As NewGlobalConstant.Galaxy = Galaxy(Inc)
                    If Inc > 0 Then
                        InsertSql &= ","
                    Else
                    End If
                    InsertSql &= ColItem.ColumnName
                    ColItem = Nothing
                Next
                InsertSql &= ") values ( "
                For Inc = 0 To Galaxy.Count - 1
                    Dim ValItem As NewGlobalConstant.Galaxy = Galaxy(Inc)
                    If Inc > 0 Then
                        InsertSql &= ","
                    Else
                    End If
                    InsertSql &= ValItem.ColumnValue
                    ValItem = Nothing
                Next
                InsertSql &= " )"
                ' One insert runs per selected row, executed as the loop advances.
                GlobalConstant.C_EQ.RunSqlQueryExecute(InsertSql, 1, 0, "")
                rsjd.MoveNext()
            End While
        End If
        ' The success message appears even when no rows matched and nothing was inserted.
        KpBackScreen1.ProgBar.Visible = False
        CompInfo.YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Process Done "
        frmMsgOk.lblMsg.Text = "Job ID Ref. Successfully Cleared."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        cmdSave.Enabled = True
        ' The form closes after the run, so another clearing needs the form opened again with
        ' JobWorkType set.
        Me.Close()
    End Sub
End Class
