''' <summary>
''' Lets the user pick one production process, or a whole process group, and then opens a
''' pending-voucher picker that suits the voucher type the caller set. The caller fills the public
''' fields (tmpvchtype, tmprectype, tempdate, tmppartycode and others) before showing the form.
''' After the form closes, the caller reads the chosen voucher, reference and serial codes back from
''' the same fields. Load fills the lists from master1, and the Validated handlers of the group and
''' range boxes narrow the process list or build a code list for a whole group. cmdSave_Click
''' chooses a dialog by voucher and record type, and reference codes from several of its paths are
''' turned into machine codes by get_cmc_gmc, which writes the Shared fields consumemc and genermc.
''' </summary>
Public Class frmProcessList
    ''' <summary>
    ''' These are set only on the voucher-type 6 path, from the work-order picker's BOM text box;
    ''' processbom and processQty are filled in the same step from its process BOM and quantity
    ''' boxes.
    ''' </summary>
    Public ItemWithBom As String
    Public processbom As String
    Public processQty As String
    ''' <summary>
    ''' This is passed as both the start and the end date to the work-order picker on the
    ''' voucher-type 6 path, so that picker covers a single day.
    ''' </summary>
    Public TmpVchDate As Date
    ''' <summary>
    ''' This holds a process name when one process is chosen. After ALL is picked in
    ''' txtProcessRange_Validated it holds a comma list of codes seeded with -1, such as "-1,5,9",
    ''' which is pasted into v4 in(...) filters and handed to the fetch dialog.
    ''' </summary>
    Public tempprocess As String
    ''' <summary>
    ''' This process name is preselected in the list when pending references from multiple processes
    ''' are not allowed.
    ''' </summary>
    Public tempinvprocess As String
    ''' <summary>
    ''' This date is passed to every picker, and the reference queries use it as the lower bound on
    ''' DueDate.
    ''' </summary>
    Public tempdate As Date
    ''' <summary>
    ''' These are declared Object, so the numeric comparisons against them below are late-bound.
    ''' </summary>
    Public tmpvchtype, tmprectype As Object
    ''' <summary>
    ''' This is passed on to the fetch dialog only when tmpvchtype is 41.
    ''' </summary>
    Public tmpmccode As Long
    Public tmppartycode As Long
    ''' <summary>
    ''' This field is Shared, so it is read through the class rather than through a form instance;
    ''' it is filled from the fetch dialog's tmpMCName after that dialog closes.
    ''' </summary>
    Public Shared tmpMCName As String
    ''' <summary>
    ''' This Shared field holds the code of the chosen process (master type 206). It is reassigned
    ''' only on the voucher-type 6 path or when a single process is chosen.
    ''' </summary>
    Public Shared tmpProcess As Long
    ''' <summary>
    ''' The caller reads these results back: voucher codes, reference codes, and item and parameter
    ''' serial numbers. They are either copied from a picker's text boxes or built here as comma
    ''' lists that start with -11.
    ''' </summary>
    Public tmppVchcode As String
    Public tmppRefcode As String
    Public tmppItemSrno As String
    Public tmpparaSrno As String
    Public tempVchtype As String
    ''' <summary>
    ''' Every path through frmFetchPendingOrderVch sets this to "VchItemRef".
    ''' </summary>
    Public TempPackingVchtype As String
    ''' <summary>
    ''' These Shared machine codes are written by get_cmc_gmc, which resets both to 0 at its start.
    ''' </summary>
    Public Shared consumemc As Long
    Public Shared genermc As Long
    ''' <summary>
    ''' This is the text of the range box ("ONE" or "ALL") at save time, and it is handed to the
    ''' fetch dialog.
    ''' </summary>
    Public tmpGetRange As String

    ''' <summary>
    ''' The configuration flag chooses one of two layouts: a single process list, or a group box
    ''' whose range box and process list are revealed step by step by the Validated handlers.
    ''' </summary>
    Private Sub frmProcessList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim RS As ADODB.Recordset
        Dim SQLQuery As String
        If ConfInventoryVij.udtInvProcessManageDet.AllowPendingReffromMultipleProcesses = False Then
            lblProcessGrp.Visible = False : txtProcessGrp.Visible = False
            lblProcessRange.Visible = False : txtProcessRange.Visible = False
            lblProcessName.Visible = True : txtProcessList.Visible = True
            lblProcessName.Top = lblProcessName.Height + cmdSave.Height
            txtProcessList.Top = lblProcessName.Height + cmdSave.Height
            ' Process rows are filtered by v2. Voucher types 11 and 4 take 1 and 2, and add 0 when
            ' the record type is 50; every other voucher type takes 0 and 2.
            If tmpvchtype = 11 Or tmpvchtype = 4 Then
                If tmprectype = 50 Then
                    SQLQuery = "select name from master1 as m where m.mastertype=206 and m.v2 in(0,1,2)"
                Else
                    SQLQuery = "select name from master1 as m where m.mastertype=206 and m.v2 in(1,2)"
                End If
            Else
                SQLQuery = "select name from master1 as m where m.mastertype=206 and m.v2 in(0,2)"
            End If
            RS = New ADODB.Recordset : RS = C_EQ.RunSqlQueryReturn(SQLQuery, 1)
            txtProcessList.ListBox1.Items.Clear()
            Do While Not RS.EOF
                txtProcessList.ListBox1.Items.Add(RS.Fields("name").Value)
                RS.MoveNext()
            Loop
            ' The caller's tempinvprocess is selected, and the list text is copied into TextBox1,
            ' which is the value cmdSave_Click reads and checks.
            txtProcessList.ListBox1.SelectedItem = tempinvprocess
            txtProcessList.TextBox1.Text = txtProcessList.ListBox1.Text
            txtProcessList.Focus()
        Else
            ' In this layout the process list sits below the range row, because all three boxes
            ' can end up visible.
            lblProcessName.Top = lblProcessRange.Top + lblProcessName.Height + cmdSave.Height
            txtProcessList.Top = lblProcessRange.Top + lblProcessName.Height + cmdSave.Height
            Dim RSGP As ADODB.Recordset
            Dim SQLQueryGP As String
            SQLQueryGP = "select name from master1 as m where m.mastertype=207"
            RSGP = New ADODB.Recordset : RSGP = C_EQ.RunSqlQueryReturn(SQLQueryGP, 1)
            txtProcessGrp.ListBox1.Items.Clear()
            Do While Not RSGP.EOF
                txtProcessGrp.ListBox1.Items.Add(RSGP.Fields("name").Value)
                ' Selecting item 0 inside the loop leaves the first group selected once any rows
                ' exist; when there are no groups, the group text box is left unchanged.
                txtProcessGrp.ListBox1.SelectedItem = txtProcessGrp.ListBox1.Items(0)
                txtProcessGrp.TextBox1.Text = txtProcessGrp.ListBox1.Text

                RSGP.MoveNext()
            Loop
            ' Only the group box starts visible. txtProcessGrp_Validated reveals the range box,
            ' and txtProcessRange_Validated then shows or hides the process list.
            lblProcessRange.Visible = False : lblProcessName.Visible = False
            txtProcessRange.Visible = False : txtProcessList.Visible = False
            txtProcessRange.ListBox1.Items.Clear()
            lblProcessGrp.Visible = True : txtProcessGrp.Visible = True
            ' ONE keeps a single process. ALL makes cmdSave_Click use the group's code list in
            ' tempprocess instead of one code.
            txtProcessRange.ListBox1.Items.Add("ONE")
            txtProcessRange.ListBox1.Items.Add("ALL")
            txtProcessRange.ListBox1.SelectedItem = txtProcessRange.ListBox1.Items(0)
            txtProcessRange.TextBox1.Text = txtProcessRange.ListBox1.Text

            ' Unlike the single-list layout, record type 50 adds no v2=0 rows here.
            If tmpvchtype = 11 Or tmpvchtype = 4 Then
                SQLQuery = "select name from master1 as m where m.mastertype=206 and m.v2 in(1,2)"
            Else
                SQLQuery = "select name from master1 as m where m.mastertype=206 and m.v2 in(0,2)"
            End If
            ' The list first gets every matching process across all groups;
            ' txtProcessRange_Validated replaces it with the chosen group's processes when ONE is
            ' picked.
            RS = New ADODB.Recordset : RS = C_EQ.RunSqlQueryReturn(SQLQuery, 1)
            txtProcessList.ListBox1.Items.Clear()
            Do While Not RS.EOF
                txtProcessList.ListBox1.Items.Add(RS.Fields("name").Value)
                txtProcessList.ListBox1.SelectedItem = txtProcessList.ListBox1.Items(0)
                txtProcessList.TextBox1.Text = txtProcessList.ListBox1.Text

                RS.MoveNext()
            Loop
            txtProcessList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form without choosing anything; F2 or Alt+S runs the same code as the save
    ''' button.
    ''' </summary>
    Private Sub frmProcessList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Or (e.Alt = True And e.KeyCode = Keys.S) Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' The chosen process is checked first. Then the first branch whose condition holds runs, in
    ''' this order: voucher type 6, the item-wise list with type 11, type 11, record type 50, the
    ''' item-wise list with types 4, 5 and 8, and a final fetch path. Each branch shows a modal
    ''' picker, copies its results into the public fields and disposes the picker.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim SQL1, SQL, SQL2 As String
        Dim RS1, RS2, RS3 As ADODB.Recordset
        ' An empty process name shows a message and returns with this form still open.
        If Trim(txtProcessList.TextBox1.Text) = "" Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = " Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Process Name"
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : Exit Sub
        Else
            ' Voucher type 6 opens the work-order picker with fixed type settings, a party and
            ' group of 0, and TmpVchDate as both ends of the date range.
            If tmpvchtype = 6 Then
                ItemWithBom = ""
                Dim MRPContid As String
                MRPContid = -11

                frmPendingOrderWO.tmpItemCodes = 0
                frmPendingOrderWO.tmpStartDate = TmpVchDate
                frmPendingOrderWO.tmpEndate = TmpVchDate
                frmPendingOrderWO.MRP_Voucher = True
                frmPendingOrderWO.tmpDate = tempdate
                frmPendingOrderWO.tmpPartyGrp = 0
                frmPendingOrderWO.openVchType = 39
                frmPendingOrderWO.tempvchtype = 31
                frmPendingOrderWO.temppartycode = 0
                frmPendingOrderWO.temprectype = 39

                frmPendingOrderWO.ShowDialog()
                ' On this path the process is taken from the list text whatever the range box
                ' says.
                tempprocess = txtProcessList.TextBox1.Text
                tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                tmppVchcode = frmPendingOrderWO.txtVchcode.Text
                tmppRefcode = frmPendingOrderWO.txtRefCode.Text
                tmppItemSrno = frmPendingOrderWO.txtItemSrno.Text
                tmpparaSrno = frmPendingOrderWO.txtParaSrno.Text
                processbom = frmPendingOrderWO.txtProcessBOM.Text
                processQty = frmPendingOrderWO.txtQty.Text
                ItemWithBom = frmPendingOrderWO.txtProcessBomSlashBom.Text
                frmPendingOrderWO.Dispose()
                Me.Close()
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList = True And tmpvchtype = 11 Then
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                End If
                frmPendingVch.RectypeID = tmprectype
                frmPendingVch.tmpPartyGrp = 0
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = tmpvchtype
                frmPendingVch.PartyCode = 0
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = tempdate
                ' When range is ALL, the refcode query below uses the group's process list from
                ' txtProcessRange_Validated. The pending list takes one code only, so it gets the
                ' value tmpProcess already held.
                frmPendingVch.tmpProcess = tmpProcess
                frmPendingVch.ShowDialog(Me)
                ' CodeList keeps the picked codes only if every part is a whole number; any other
                ' text gives an empty string.
                tmppVchcode = CodeList(frmPendingVch.TextBox1.Text)
                ' When nothing usable was chosen, this returns without closing this form, so the
                ' user can pick again.
                If tmppVchcode = "" Then Exit Sub
                ' The list is seeded with -11 so it is never empty. For example, if the query
                ' returns refcodes 7 and 8, the list becomes "-11,7,8".
                tmppRefcode = "-11"
                SQL1 = ""
                ' Under ONE, the v4 filter gets the single code in tmpProcess; under ALL, it gets
                ' the "-1,..." list in tempprocess. Type 11 keeps rows with v6=2 and t3 other than
                ' '1' that fall due on or after tempdate.
                SQL1 = SQL1 & " select refcode from vchitemref where v4 in(" & If(txtProcessRange.TextBox1.Text <> "ALL", CStr(tmpProcess), tempprocess) & ") and vchcode in  (" & tmppVchcode & ") " & _
                         " and  v5 in(2,3) and t3<>'1' and v6=2 and rectype=41 " & _
                         " and  DueDate>= " & KP_DateQry(tempdate, 0) & "  and vchtype=30 and method=1"
                RS2 = New ADODB.Recordset : RS2 = C_EQ.RunSqlQueryReturn(SQL1, 1)
                Do While Not RS2.EOF
                    tmppRefcode = tmppRefcode & "," & RS2.Fields("refcode").Value
                    RS2.MoveNext()
                Loop

                ' The serial lists hold only the -11 seed, because no item or parameter serials
                ' are picked on this path.
                tmppItemSrno = "-11,"
                tmpparaSrno = "-11,"
                frmPendingVch.Dispose()
            ElseIf tmpvchtype = 11 Then
                tmpGetRange = txtProcessRange.TextBox1.Text

                ' ONE passes the numeric code of the chosen process; the ALL branch below passes
                ' the group's code list string in tempprocess instead.
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tmpProcess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    ' The returned references are turned into machine codes in consumemc and
                    ' genermc.
                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                Else
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tempprocess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                End If
            ElseIf tmprectype = 50 Then
                tmpGetRange = txtProcessRange.TextBox1.Text
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tmpProcess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                Else
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tempprocess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                End If
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList = True And tmpvchtype = 4 Then
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                End If
                frmPendingVch.RectypeID = tmprectype
                frmPendingVch.tmpPartyGrp = 0
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = tmpvchtype
                frmPendingVch.PartyCode = 0
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = tempdate
                frmPendingVch.tmpProcess = tmpProcess
                frmPendingVch.ShowDialog(Me)
                tmppVchcode = CodeList(frmPendingVch.TextBox1.Text)
                ' As for type 11, an empty choice returns with this form open.
                If tmppVchcode = "" Then Exit Sub
                tmppRefcode = "-11"
                SQL2 = ""
                SQL2 = SQL2 & " select refcode from vchitemref where v4 in(" & If(txtProcessRange.TextBox1.Text <> "ALL", CStr(tmpProcess), tempprocess) & ") and vchcode in  (" & tmppVchcode & ") " & _
                         " and  v5 in(2,3) and t3<>'1' and v6=1 and rectype=41 " & _
                         " and  DueDate>= " & KP_DateQry(tempdate, 0) & "  and vchtype=30 and method=1"
                RS3 = New ADODB.Recordset : RS3 = C_EQ.RunSqlQueryReturn(SQL2, 1)
                Do While Not RS3.EOF
                    tmppRefcode = tmppRefcode & "," & RS3.Fields("refcode").Value
                    RS3.MoveNext()
                Loop

                tmppItemSrno = "-11,"
                tmpparaSrno = "-11,"
                frmPendingVch.Dispose()
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList = True And tmpvchtype = 5 Then
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                End If
                frmPendingVch.RectypeID = tmprectype
                frmPendingVch.tmpPartyGrp = 0
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = tmpvchtype
                frmPendingVch.PartyCode = tmppartycode
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = tempdate
                frmPendingVch.tmpProcess = tmpProcess
                frmPendingVch.ShowDialog(Me)
                tmppVchcode = CodeList(frmPendingVch.TextBox1.Text)

                ' When no vouchers were chosen, the reference and serial fields keep their earlier
                ' values, and the form still closes.
                If Len(tmppVchcode) > 0 Then
                    tmppRefcode = "-11"

                    SQL2 = ""
                    SQL2 = SQL2 & " select refcode from vchitemref where v4 in(" & If(txtProcessRange.TextBox1.Text <> "ALL", CStr(tmpProcess), tempprocess) & ") and vchcode in  (" & tmppVchcode & ") " & _
                             " and  v5 in(1,3) and partycode= " & tmppartycode & " and v6=2 and rectype=41 " & _
                             " and  DueDate>= " & KP_DateQry(tempdate, 0) & "  and vchtype=30 and method=1 and t3='1'"
                    RS3 = New ADODB.Recordset : RS3 = C_EQ.RunSqlQueryReturn(SQL2, 1)
                    Do While Not RS3.EOF
                        tmppRefcode = tmppRefcode & "," & RS3.Fields("refcode").Value
                        RS3.MoveNext()
                    Loop

                    tmppItemSrno = "-11,"
                    tmpparaSrno = "-11,"
                End If
                frmPendingVch.Dispose()
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList = True And tmpvchtype = 8 Then
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                End If
                frmPendingVch.RectypeID = tmprectype
                frmPendingVch.tmpPartyGrp = 0
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = tmpvchtype
                frmPendingVch.PartyCode = tmppartycode
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = tempdate
                frmPendingVch.tmpProcess = tmpProcess
                frmPendingVch.ShowDialog(Me)
                tmppVchcode = CodeList(frmPendingVch.TextBox1.Text)

                If Len(tmppVchcode) > 0 Then
                    tmppRefcode = "-11"
                    SQL = ""
                    SQL = SQL & " select refcode from vchitemref where v4 in(" & If(txtProcessRange.TextBox1.Text <> "ALL", CStr(tmpProcess), tempprocess) & ") and vchcode in  (" & tmppVchcode & ") " & _
                             " and  v5 in(1,3) and  v6 in (1,2) and rectype=41 " & _
                             " and  DueDate>= " & KP_DateQry(tempdate, 0) & "  and vchtype=30 and method=1 "
                    RS1 = New ADODB.Recordset : RS1 = C_EQ.RunSqlQueryReturn(SQL, 1)
                    Do While Not RS1.EOF
                        tmppRefcode = tmppRefcode & "," & RS1.Fields("refcode").Value
                        RS1.MoveNext()
                    Loop

                    tmppItemSrno = "-11,"
                    tmpparaSrno = "-11,"
                End If
                ' This runs even when no vouchers were chosen, so it works on whatever tmppRefcode
                ' held before.
                Call get_cmc_gmc(tmppRefcode)
                frmPendingVch.Dispose()

            Else
                ' Any other combination uses the fetch dialog, in the same way as the type-11
                ' path.
                tmpGetRange = txtProcessRange.TextBox1.Text
                If txtProcessRange.TextBox1.Text <> "ALL" Then
                    tempprocess = txtProcessList.TextBox1.Text
                    tmpProcess = C_MS.MasterName2Code(tempprocess, 206, 0)
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tmpProcess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                Else
                    frmFetchPendingOrderVch.tmpDate = tempdate
                    frmFetchPendingOrderVch.tempvchtype = tmpvchtype
                    frmFetchPendingOrderVch.temprectype = tmprectype
                    frmFetchPendingOrderVch.tmpProcess = tempprocess
                    frmFetchPendingOrderVch.temppartycode = tmppartycode
                    If tmpvchtype = 41 Then
                        frmFetchPendingOrderVch.tempMCcode = tmpmccode
                    End If
                    frmFetchPendingOrderVch.tmpGetProcessRange = tmpGetRange
                    frmFetchPendingOrderVch.ShowDialog(Me)
                    tmpMCName = frmFetchPendingOrderVch.tmpMCName
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    TempPackingVchtype = "VchItemRef"

                    Call get_cmc_gmc(tmppRefcode)
                    frmFetchPendingOrderVch.Dispose()
                End If
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Looks up machine codes for a comma list of reference codes in vchitemref and stores them in
    ''' the Shared fields. The argument is ByRef but is not changed.
    ''' </summary>
    Private Sub get_cmc_gmc(ByRef tmprefcode As String)
        Dim RS, RS2 As ADODB.Recordset
        RS = New ADODB.Recordset
        RS2 = New ADODB.Recordset
        ' Both fields start at 0, so an empty or non-numeric list leaves them at 0.
        consumemc = 0
        genermc = 0
        ' CodeList rejects the whole list if any part is not a whole number. For example,
        ' "-11,7,8" passes as it is, but "-11,x" gives "".
        Dim refcodes As String = CodeList(tmprefcode)
        ' This checks the form's tmppRefcode field as well as the cleaned argument; every call in
        ' this form passes that same field.
        If Len(tmppRefcode) <> 0 AndAlso Len(refcodes) <> 0 Then
            ' The generating machine is the mccode of the first matching row with v6=1.
            RS = C_EQ.RunSqlQueryReturn("select top 1 mccode from vchitemref where v6=1 and refcode in(" & refcodes & ")", 1)
            If RS.RecordCount > 0 Then
                If IsDBNull(RS.Fields("mccode").Value) = False Then
                    genermc = RS.Fields("mccode").Value
                Else
                    genermc = 0
                End If
            End If

            ' The consuming machine starts as the PartyCode of the first method-1 row. It is
            ' replaced below by the mccode of a v6=2 method-1 row when such a row exists.
            RS2 = C_EQ.RunSqlQueryReturn("select top 1 PartyCode from vchitemref where  refcode in(" & refcodes & ") and method=1 ", 1)
            If RS2.RecordCount > 0 Then
                If IsDBNull(RS2.Fields("PartyCode").Value) = False Then
                    consumemc = RS2.Fields("PartyCode").Value
                Else
                    consumemc = 0
                End If
            End If

            RS = C_EQ.RunSqlQueryReturn("select top 1 mccode from vchitemref where v6=2 and refcode in(" & refcodes & ") and method=1 ", 1)
            If RS.RecordCount > 0 Then
                If IsDBNull(RS.Fields("mccode").Value) = False Then
                    consumemc = RS.Fields("mccode").Value
                Else
                    consumemc = 0
                End If
            End If

            ' Each code fills the other when it is missing. For example, genermc 0 and consumemc
            ' 15 give 15 for both; when both are 0 they stay 0.
            If genermc = 0 Then
                genermc = consumemc
            ElseIf consumemc = 0 Then
                consumemc = genermc
            End If

        End If

    End Sub

    ''' <summary>
    ''' Normalises a comma list of integer codes so it can be pasted into an SQL in(...) clause.
    ''' Parts are trimmed, empty parts are skipped, and each value is printed again from its parsed
    ''' Long. Nothing, or one non-numeric part, gives an empty string, which callers treat as no
    ''' selection. For example, " 12, ,-11," gives "12,-11".
    ''' </summary>
    Private Function CodeList(ByVal codes As String) As String
        Dim result As String = ""
        If codes Is Nothing Then Return result
        For Each part As String In codes.Split(","c)
            Dim item As String = part.Trim()
            If item = "" Then Continue For
            Dim value As Long
            If Not Long.TryParse(item, value) Then Return ""
            result = If(result = "", "", result & ",") & value.ToString()
        Next
        Return result
    End Function

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The box is raised in z-order whenever it or its inner text box gets focus, so it draws above
    ''' any controls it overlaps.
    ''' </summary>
    Private Sub txtProcessGrp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessGrp.GotFocus
        txtProcessGrp.BringToFront()
    End Sub

    Private Sub txtProcessGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessGrp.Text_GotFocus
        txtProcessGrp.BringToFront()
    End Sub

    ''' <summary>
    ''' Leaving the group box reveals the range box and moves focus to it.
    ''' </summary>
    Private Sub txtProcessGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessGrp.Validated
        lblProcessRange.Visible = True
        txtProcessRange.Visible = True
        txtProcessRange.Focus()
        txtProcessGrp.BringToFront()
    End Sub

    Private Sub txtProcessRange_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessRange.GotFocus
        txtProcessRange.BringToFront()
    End Sub

    Private Sub txtProcessRange_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessRange.Text_GotFocus
        txtProcessRange.BringToFront()
    End Sub

    ''' <summary>
    ''' ONE shows the process list narrowed to the group chosen in txtProcessGrp, matched on
    ''' parentgrp through the group's type-207 code and using the same v2 rules as Load. ALL hides
    ''' the list and instead builds tempprocess from that group's process codes.
    ''' </summary>
    Private Sub txtProcessRange_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessRange.Validated
        Dim RS As ADODB.Recordset
        Dim SQLQuery As String
        Dim RS1 As New ADODB.Recordset
        Dim SQLQuery1 As String
        If txtProcessRange.TextBox1.Text <> "ALL" Then
            lblProcessName.Visible = True
            txtProcessList.Visible = True
            If tmpvchtype = 11 Or tmpvchtype = 4 Then
                SQLQuery = "select name from master1 as m where m.mastertype=206 and m.parentgrp=" & C_MS.MasterName2Code(Me.txtProcessGrp.TextBox1.Text, 207, 0) & " and m.v2 in(1,2)"
            Else
                SQLQuery = "select name from master1 as m where m.mastertype=206 and m.parentgrp=" & C_MS.MasterName2Code(Me.txtProcessGrp.TextBox1.Text, 207, 0) & " and m.v2 in(0,2)"
            End If
            RS = New ADODB.Recordset : RS = C_EQ.RunSqlQueryReturn(SQLQuery, 1)
            Me.txtProcessList.ListBox1.Items.Clear()
            Do While Not RS.EOF
                txtProcessList.ListBox1.Items.Add(RS.Fields("name").Value)
                ' As in Load, the first process ends up selected and copied to the text box; for a
                ' group with no processes, the text box keeps its earlier value.
                txtProcessList.ListBox1.SelectedItem = txtProcessList.ListBox1.Items(0)
                txtProcessList.TextBox1.Text = txtProcessList.ListBox1.Text

                RS.MoveNext()
            Loop
            txtProcessList.Focus()
            txtProcessRange.BringToFront()
        Else
            lblProcessName.Visible = False
            txtProcessList.Visible = False
            If tmpvchtype = 11 Or tmpvchtype = 4 Then
                SQLQuery1 = "select code from master1 as m where m.mastertype=206 and m.parentgrp=" & C_MS.MasterName2Code(Me.txtProcessGrp.TextBox1.Text, 207, 0) & " and m.v2 in(1,2)"
            Else
                SQLQuery1 = "select code from master1 as m where m.mastertype=206 and m.parentgrp=" & C_MS.MasterName2Code(Me.txtProcessGrp.TextBox1.Text, 207, 0) & " and m.v2 in(0,2)"
            End If
            ' Seeding with -1 keeps the v4 in(...) list valid even for an empty group. For
            ' example, a group with codes 5 and 9 gives "-1,5,9".
            tempprocess = "-1"
            RS1 = New ADODB.Recordset : RS1 = C_EQ.RunSqlQueryReturn(SQLQuery1, 1)
            Do While Not RS1.EOF
                tempprocess = tempprocess & "," & RS1.Fields("code").Value
                RS1.MoveNext()
            Loop
        End If
    End Sub
End Class
