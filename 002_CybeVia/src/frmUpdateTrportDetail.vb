''' <summary>
''' Loads the transport details of the vouchers that match a report filter into a grid, lets the
''' user edit them cell by cell, and writes every row back. The caller fills tempReportFilter before
''' the form loads. Load turns that filter into one SELECT and fills a grid whose column positions
''' come from the GrdTag_ fields. Typing in an editable cell makes RowColKeyPress float that
''' column's input control over the cell, and the control's Text_KeyDown handler copies the value
''' back on Enter and moves on. cmdSave_Click, run by the Save button or F2, sends one UPDATE per
''' row and then closes the form.
''' </summary>
Public Class frmUpdateTrportDetail
    ''' <summary>
    ''' Number of records loaded by Load. The Enter handlers compare the next row index with it to
    ''' choose between moving down a row and focusing Save. It is set only when the query returns
    ''' rows, so it stays 0 for an empty result.
    ''' </summary>
    Dim RowCount As Integer
    ''' <summary>
    ''' Each GrdTag_ field is a column index. Load creates the columns at these positions, and every
    ''' handler reads and writes cells through them, so changing a value moves that column
    ''' everywhere. The literal 12 used in the Enter handlers is the same index as
    ''' GrdTag_EwayBill_No, the last visible column.
    ''' </summary>
    Dim GrdTag_Date As Integer = 0
    Dim GrdTag_Vchno As Integer = 1
    Dim GrdTag_Party As Integer = 2
    Dim GrdTag_Transport As Integer = 3
    Dim GrdTag_GR_RR_No As Integer = 4
    Dim GrdTag_GR_Date As Integer = 5
    Dim GrdTag_Vehicle_No As Integer = 6
    Dim GrdTag_Station As Integer = 7
    Dim GrdTag_Pincode As Integer = 8
    Dim GrdTag_EwayBillReq As Integer = 9
    Dim GrdTag_Distance As Integer = 10
    Dim GrdTag_Mode_Transport As Integer = 11
    Dim GrdTag_EwayBill_No As Integer = 12
    ''' <summary>
    ''' Index of the hidden column that holds each row's vchcode. cmdSave_Click uses it in the WHERE
    ''' clause to find the vchtransport row to update.
    ''' </summary>
    Dim GrdTag_Vchcode As Integer = 13
    Dim lastVisible_Colindex As Integer


    ''' <summary>
    ''' Filter values set by the caller before the form is shown. Slot 0 is "Central" or "Local",
    ''' slot 1 is "All", "One" or "Group", slot 2 is the group name and slot 3 the account name.
    ''' Slot 4 is the voucher type text and slot 5 the series or "--All Series--". Slot 6 is "Date
    ''' Wise" or another mode. Slots 7 and 8 hold dd-MM-yyyy dates, and slots 9 and 10 hold the
    ''' voucher number bounds. Load reads no slot above 10.
    ''' </summary>
    Public tempReportFilter(0 To 20) As String

    Private Sub frmUpdateTransportDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The form is disabled while a save runs, and then takes no keys.
        If Not Me.Enabled Then Exit Sub
        ' Closes without saving. Only cmdSave_Click writes to the database, so unsaved grid edits
        ' are lost.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Runs the same save as the button. The KeyEventArgs passed here is not read by
        ' cmdSave_Click.
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form, shows the filter in four labels, fills the two fixed pick lists, then runs
    ''' one query and copies each record into a grid row. tempReportFilter must be filled first,
    ''' because the labels and the WHERE clause both read it.
    ''' </summary>
    Private Sub frmUpdateTransportDetail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rsTemp As ADODB.Recordset
        Dim tempSqlStr As String
        Dim LoopI As Integer

        KpBackScreen1.frm = Me

        ' The height is the screen height from CompInfo minus 112, and the form sits 22 pixels
        ' down, so it fills the width below the top of the screen.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)

        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ''COLOR
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Update Transport Detail"

        KpGridUpdateTransportDetail.Width = 1120
        Label3.Width = 830
        Label4.Width = 830
        Label1.Left = 10
        Label2.Left = 10

        Label3.Left = Label1.Left + 290
        Label4.Left = Label1.Left + 290

        ' The labels only echo the filter text. The query below is built from the same slots
        ' independently.
        Label1.Text = "Voucher Type :- " + tempReportFilter(4)
        Label2.Text = "Series :- " + tempReportFilter(5)


        ' When slot 1 holds none of the three values, Label3 keeps its designer text, and the
        ' query below adds no account condition.
        If tempReportFilter(1) = "All" Then
            Label3.Text = "Account :- All Accounts"
        ElseIf tempReportFilter(1) = "One" Then
            Label3.Text = "Account Name :- " + tempReportFilter(3)
        ElseIf tempReportFilter(1) = "Group" Then
            Label3.Text = "Account Group :- " + tempReportFilter(2)
        End If
        ' Any mode other than "Date Wise" is treated as a voucher number range, both here and in
        ' the WHERE clause.
        If tempReportFilter(6) = "Date Wise" Then
            Label4.Text = "From :- " + tempReportFilter(7) + " To :- " + tempReportFilter(8)
        Else
            Label4.Text = "From :- " + tempReportFilter(9) + " To :- " + tempReportFilter(10)
        End If

        ' Fixed choices for the mode editor. Whichever item is selected when Enter is pressed is
        ' stored as text in modetransport.
        Me.txtListModeofTrans.ListBox1.Items.Add("Road")
        Me.txtListModeofTrans.ListBox1.Items.Add("Ship")
        Me.txtListModeofTrans.ListBox1.Items.Add("Air")
        Me.txtListModeofTrans.ListBox1.Items.Add("Train")

        ' Y/N choices for the e-way bill editor. Save turns them back into a stored value through
        ' MasterYesNo2TrueFalse.
        Me.txtEWayBillReq.ListBox1.Items.Add("Y")
        Me.txtEWayBillReq.ListBox1.Items.Add("N")

        ' The two tables each have a dated column, so they are aliased vchdate and trandate. Every
        ' later condition tests a t1 column, and a NULL t1 row fails those tests, so vchtransport
        ' rows with no matching tran1 row drop out of the result.
        tempSqlStr = "SELECT vt.vchcode,t1.v1,t1.dated as vchdate,t1.vchno,vt.transport,vt.grno,vt.dated as trandate,vt.vechile,vt.station,vt.pinno,vt.ewayrequire,vt.modetransport,vt.disinkm,vt.ewaybillno"
        tempSqlStr = tempSqlStr & " FROM vchtransport as vt LEFT JOIN tran1 as t1 ON vt.vchcode=t1.vchcode "

        ' Each known voucher type text maps to one vchtype number. The same number is passed to
        ' MasterSeriesName2Code, and its result is placed inside an IN list to limit the series.
        If tempReportFilter(4) = "Sales" Then
            tempSqlStr = tempSqlStr & " where t1.vchtype=9 "
            If tempReportFilter(5) <> "--All Series--" Then
                tempSqlStr = tempSqlStr & " and t1.SeriesCode in (" & GlobalConstant.C_MS.MasterSeriesName2Code(tempReportFilter(5), 9) & ")"
            End If
        ElseIf tempReportFilter(4) = "Purchase Return" Then
            tempSqlStr = tempSqlStr & " where t1.vchtype=10 "
            If tempReportFilter(5) <> "--All Series--" Then
                tempSqlStr = tempSqlStr & " and t1.SeriesCode in (" & GlobalConstant.C_MS.MasterSeriesName2Code(tempReportFilter(5), 10) & ")"
            End If
        ElseIf tempReportFilter(4) = "Purchase" Then
            tempSqlStr = tempSqlStr & " where t1.vchtype=2 "
            If tempReportFilter(5) <> "--All Series--" Then
                tempSqlStr = tempSqlStr & " and t1.SeriesCode in (" & GlobalConstant.C_MS.MasterSeriesName2Code(tempReportFilter(5), 2) & ")"
            End If
        ElseIf tempReportFilter(4) = "Sales Return" Then
            tempSqlStr = tempSqlStr & " where t1.vchtype=3 "
            If tempReportFilter(5) <> "--All Series--" Then
                tempSqlStr = tempSqlStr & " and t1.SeriesCode in (" & GlobalConstant.C_MS.MasterSeriesName2Code(tempReportFilter(5), 3) & ")"
            End If
        Else
            ' Any other voucher type text falls back to vchtype 9 with no series condition.
            tempSqlStr = tempSqlStr & " where t1.vchtype=9 "
        End If

        ' "All" adds no condition on the party column t1.v1.
        If tempReportFilter(1) = "All" Then
        ElseIf tempReportFilter(1) = "Group" Then
            ' getAccGrp returns codes that each end in a comma, so "-1" closes the list. For
            ' example, "5 , 7, 8, " becomes "5 , 7, 8, -1". The subquery then keeps parties whose
            ' parentgrp is any of those group codes.
            tempSqlStr = tempSqlStr & " and t1.v1 in (" & "select code from master1 where mastertype=2 and parentgrp in (" & getAccGrp(tempReportFilter(2)) & "-1))"
        ElseIf tempReportFilter(1) = "One" Then
            ' A single account: the IN list holds the one code returned for the name in slot 3.
            tempSqlStr = tempSqlStr & " and t1.v1 in (" & GlobalConstant.C_MS.MasterName2Code(tempReportFilter(3), 2, 0) & ")"
        End If

        ' Filters on t1.v3 through master1 rows whose v5 is 1 for "Central" and 0 for "Local". Any
        ' other value in slot 0 adds no condition.
        If tempReportFilter(0) = "Central" Then
            tempSqlStr = tempSqlStr & " and t1.v3 in (select code  from master1 where mastertype=13 and v5=1)"
        ElseIf tempReportFilter(0) = "Local" Then
            tempSqlStr = tempSqlStr & " and t1.v3 in (select code  from master1 where mastertype=13 and v5=0)"
        End If
        If tempReportFilter(6) = "Date Wise" Then
            ' Both bounds are inclusive. ParseExact accepts only dd-MM-yyyy and throws on any
            ' other text, which would stop Load before the grid is filled.
            tempSqlStr = tempSqlStr & "  and t1.dated >= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(tempReportFilter(7), "dd-MM-yyyy", Nothing)))
            tempSqlStr = tempSqlStr & " and  t1.dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(tempReportFilter(8), "dd-MM-yyyy", Nothing)))
            tempSqlStr = tempSqlStr & ""
        Else
            ' PadLeft(20) right-aligns each bound in 20 characters, so "45" becomes 18 spaces
            ' followed by 45. The bounds are compared as strings. At equal width "9" sorts below
            ' "45", because a space sorts before a digit. Single quotes are doubled so the text
            ' stays inside its quoted literal.
            tempSqlStr = tempSqlStr & "  and t1.vchno >= '" & CStr(tempReportFilter(9)).PadLeft(20).Replace("'", "''") & "'"
            tempSqlStr = tempSqlStr & " and  t1.vchno <= '" & CStr(tempReportFilter(10)).PadLeft(20).Replace("'", "''") & "'"
        End If
        rsTemp = New ADODB.Recordset
        ' RecordCount is used below to size the grid. ADO reports -1 for a cursor that cannot
        ' count, and then the test fails and the grid is left empty.
        rsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn(tempSqlStr, 1)

        ' Columns 0 to 12 are shown and column 13 carries the hidden voucher code. Each index
        ' matches a GrdTag_ field.
        KpGridUpdateTransportDetail.Grid.ColumnCount = 14

        KpGridUpdateTransportDetail.Grid.ColumnHeadersHeight = 40

        ' Each column gets a name, an alignment and a fixed width. Only the Y/N column is centred.
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Date).Name = "Date"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Date).Width = 90

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vchno).Name = "Vch./Bill No."
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vchno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vchno).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Party).Name = "Party"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Party).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Party).Width = 200

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Transport).Name = "Transport"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Transport).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Transport).Width = 180

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_RR_No).Name = "GR/RR No."
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_RR_No).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_RR_No).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_Date).Name = "GR Date"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_GR_Date).Width = 90

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vehicle_No).Name = "Vehicle No."
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vehicle_No).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vehicle_No).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Station).Name = "Station"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Station).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Station).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Pincode).Name = "Pincode"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Pincode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Pincode).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBillReq).Name = "E-Way Bill Reqd."
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBillReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBillReq).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Distance).Name = "Distance (in KM.)"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Distance).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Distance).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Mode_Transport).Name = "Mode of Transport"
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Mode_Transport).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Mode_Transport).Width = 100

        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBill_No).Name = "E-Way Bill No."
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBill_No).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_EwayBill_No).Width = 100

        ' The hidden column must stay in the grid, because save reads each row's key from it.
        KpGridUpdateTransportDetail.Grid.Columns(GrdTag_Vchcode).Visible = False


        ''grid Set

        If rsTemp.RecordCount > 0 Then
            ' The count is kept for the Enter handlers, which use it to detect the last row.
            RowCount = rsTemp.RecordCount

            ' Setting RowCount creates that many empty rows at once. The header of each row then
            ' shows its 1-based number, so index 0 shows "1".
            KpGridUpdateTransportDetail.Grid.RowCount = rsTemp.RecordCount
            For Each r As DataGridViewRow In KpGridUpdateTransportDetail.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            ' Record order and row order match: row LoopI takes the record at the cursor, and the
            ' cursor then advances once per row.
            For LoopI = 0 To rsTemp.RecordCount - 1

                ' Dates are shown as dd-MM-yyyy. Save parses the GR Date cell back with that same
                ' pattern, so the two formats must stay the same.
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Date).Value = Format(rsTemp.Fields("vchdate").Value, "dd-MM-yyyy")
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vchno).Value = Trim(rsTemp.Fields("vchno").Value)
                ' The party column shows the name returned for the numeric v1 code. CLng turns the
                ' field value into the Long that MasterCode2Name takes.
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Party).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(rsTemp.Fields("v1").Value))
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Transport).Value = rsTemp.Fields("transport").Value
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_GR_RR_No).Value = rsTemp.Fields("grno").Value
                ' The GR date uses the same dd-MM-yyyy pattern that cmdSave_Click expects when it
                ' parses the cell.
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_GR_Date).Value = Format(rsTemp.Fields("trandate").Value, "dd-MM-yyyy")
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vehicle_No).Value = rsTemp.Fields("vechile").Value
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Station).Value = rsTemp.Fields("station").Value
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Pincode).Value = rsTemp.Fields("pinno").Value
                ' Only a stored value that compares equal to "0" shows as N. Every other value
                ' shows as Y.
                If rsTemp.Fields("ewayrequire").Value = "0" Then
                    KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_EwayBillReq).Value = "N"
                Else
                    KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_EwayBillReq).Value = "Y"
                End If

                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Distance).Value = rsTemp.Fields("disinkm").Value
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Mode_Transport).Value = rsTemp.Fields("modetransport").Value
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_EwayBill_No).Value = rsTemp.Fields("ewaybillno").Value
                ' The key goes into the hidden column, which ties each row to its vchtransport
                ' record at save time.
                KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vchcode).Value = rsTemp.Fields("vchcode").Value

                rsTemp.MoveNext()
            Next
        Else
            ' An empty result leaves the grid with no rows, and save then loops zero times.
            KpGridUpdateTransportDetail.Grid.RowCount = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds the text that Load places inside an IN list: the named group's code followed by the
    ''' codes of groups found beneath it. Each code is followed by a comma, and the caller closes
    ''' the list with -1. Each pass sends one query for the current level plus one query per child
    ''' found.
    ''' </summary>
    Function getAccGrp(ByVal tempGrpName As String) As String
        Dim Counter As Integer
        Dim tempGroupName As String = ""
        Dim tempGrpCode As String
        Dim rsTemp As ADODB.Recordset
        Dim tempSqlStr As String
        Dim rsTemp1 As ADODB.Recordset
        Dim tempSqlStr1 As String

        getAccGrp = ""

        ' tempGrpCode starts as the one code of the named group. Each pass that finds children
        ' replaces it with that pass's child codes.
        tempGrpCode = GlobalConstant.C_MS.MasterName2Code(tempGrpName, 1, 0)
        ' The result starts with the root's own code, followed by " , ", so the root group is also
        ' matched.
        tempGroupName = GlobalConstant.C_MS.MasterName2Code(tempGrpName, 1, 0) & " , "
        Counter = 0

        ' This runs a fixed 21 passes. Each pass reads the children of tempGrpCode, adds every
        ' child's own children and then the child itself, and leaves tempGrpCode set to all the
        ' children read, where the next pass starts. Example: group 5 has children 7 and 8, and 8 has
        ' child 11. The first pass gives "5 , 7, 11, 8, " and the second gives "5 , 7, 11, 8, 11,
        ' ". Repeated codes do no harm inside an IN list. Once a pass finds no children,
        ' tempGrpCode stops changing and the remaining passes add nothing.
        For Counter = 0 To 20
            ' Starts empty on every pass and collects the child codes that become the parents
            ' searched on the next pass.
            Dim nextGrpCode As String = ""
            rsTemp = New ADODB.Recordset
            ' The codes in tempGrpCode are joined into the IN list unquoted, so they must be
            ' numeric text.
            tempSqlStr = "select code from master1 where  mastertype=1 and parentgrp in(" & tempGrpCode & " )"
            rsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn(tempSqlStr, 1)

            If rsTemp.RecordCount <> 0 Then
                Do Until rsTemp.EOF

                    nextGrpCode = nextGrpCode & rsTemp.Fields("Code").Value & ", "

                    rsTemp1 = New ADODB.Recordset
                    tempSqlStr1 = "select code from master1 where  mastertype=1 and parentgrp in(" & rsTemp.Fields("Code").Value & " )"
                    rsTemp1 = GlobalConstant.C_EQ.RunSqlQueryReturn(tempSqlStr1, 1)
                    Do Until rsTemp1.EOF
                        tempGroupName = tempGroupName & rsTemp1.Fields("Code").Value & ", "
                        rsTemp1.MoveNext()
                    Loop

                    tempGroupName = tempGroupName & rsTemp.Fields("Code").Value & ", "
                    rsTemp.MoveNext()
                Loop
                ' Appending -1 closes the trailing comma, so "7, 8, " becomes "7, 8, -1", which is
                ' a valid list for the next pass's IN clause.
                tempGrpCode = nextGrpCode & "-1"

            End If
        Next

        ' The text returned still ends in ", ". Load appends "-1" before closing the parenthesis.
        getAccGrp = tempGroupName

    End Function

    ''' <summary>
    ''' Hides every floating editor whenever a grid cell takes focus. Text typed into an editor
    ''' without pressing Enter is never written to the grid. The silver selection colour marks the
    ''' active cell, and CellLostFocus turns it back to white.
    ''' </summary>
    Private Sub KpGridUpdateTransportDetail_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridUpdateTransportDetail.Grid_CellGotFocus
        GridValueValid = False
        Me.txtTransport.Visible = False
        Me.txtGRRRNO.Visible = False
        Me.txtGRDate.Visible = False
        Me.txtVehicleNo.Visible = False
        Me.txtStation.Visible = False
        Me.txtPincode.Visible = False
        Me.txtEWayBillReq.Visible = False
        Me.txtDistance.Visible = False
        Me.txtListModeofTrans.Visible = False
        Me.txtEwayBillNo.Visible = False

        KpGridUpdateTransportDetail.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Handles keys in the transport editor. F3 adds a transport master and Alt+M or Ctrl+M
    ''' modifies one, and both then fall through to the same commit steps as Enter. Any other key
    ''' leaves the handler at once, so ordinary typing reaches the control.
    ''' </summary>
    Private Sub txtTransport_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTransport.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            ' Without the add right, F3 does nothing and the editor stays open.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog opens. If it is still empty afterwards, the
            ' handler ends with nothing changed.
            frmF3Transport.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3Transport.lblTitle.Text = "Add Transport Master"
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ShowDialog(Me)
            ' The dialog is reached through its default instance, and Dispose makes the next use
            ' build a fresh one.
            frmF3Transport.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is reduced to the new name and that item is selected, because the commit
            ' step below copies the list's selected text into the cell.
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            e.SuppressKeyPress = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Modify = False Then
                Exit Sub
            End If

            frmF3Transport.lblTitle.Text = "Modify Transport Master"
            frmF3Transport.CreateF3MasterCode = 70
            ' The master to modify is looked up from the name now in the editor's text box, with
            ' 70, the same number that is set as CreateF3MasterCode.
            frmF3Transport.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0)
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()

            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Every editor's commit path sets both shared flags before focus goes back to the grid.
        EnterKey_NotValid = True
        EnterKey_GridList = True

        e.SuppressKeyPress = True

        ' The committed value is the list's selected item, not the raw typed text. If no item is
        ' selected, the list text is empty and the cell is cleared.
        Me.txtTransport.TextBox1.Text = Me.txtTransport.ListBox1.Text

        ' The current cell is moved to the Transport column of the current row first, so the value
        ' lands there whichever cell was current before.
        KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Transport)

        KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtTransport.TextBox1.Text
        Me.txtTransport.Visible = False
        KpGridUpdateTransportDetail.Focus()

        ' After F3 or Alt/Ctrl+M the key is not Enter, so the value is written but the current
        ' cell stays on Transport.
        If e.KeyCode = Keys.Enter Then
            ' In any column but 12, Enter moves one cell to the right. From column 12 it wraps to
            ' the first cell of the next row.
            If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                KpGridUpdateTransportDetail.Focus()
            Else
                KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridUpdateTransportDetail.Focus()
            End If
        End If
        ' Lets pending focus and paint messages run before the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Commits the GR/RR number exactly as typed, with no list lookup, then hides the editor and
    ''' moves one column to the right.
    ''' </summary>
    Private Sub txtGRRRNO_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGRRRNO.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            Me.txtGRRRNO.Visible = False

            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_GR_RR_No)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtGRRRNO.TextBox1.Text
            Me.txtGRRRNO.Visible = False
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The GR date is stored as typed. Save parses this cell with dd-MM-yyyy, so a date typed in
    ''' any other form makes the save throw when it reaches this row.
    ''' </summary>
    Private Sub txtGRDate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGRDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            Me.txtGRDate.Visible = False

            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_GR_Date)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtGRDate.TextBox1.Text
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the vehicle number as typed and advances like the other free-text editors.
    ''' </summary>
    Private Sub txtVehicleNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVehicleNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True
            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Vehicle_No)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtVehicleNo.TextBox1.Text
            Me.txtVehicleNo.Visible = False

            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the station text as typed and advances one column.
    ''' </summary>
    Private Sub txtStation_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStation.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Station)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtStation.TextBox1.Text
            Me.txtStation.Visible = False
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The pincode is kept as text and written to pinno inside quotes, so leading zeros survive.
    ''' </summary>
    Private Sub txtPincode_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPincode.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True


            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Pincode)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtPincode.TextBox1.Text
            Me.txtPincode.Visible = False


            KpGridUpdateTransportDetail.Focus()
            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the selected Y or N. After N the rest of the row is skipped: focus goes to the first
    ''' cell of the next row, or to Save on the last row. For example, with RowCount 5 on row index
    ''' 4, 4+1&lt;5 fails and Save takes focus.
    ''' </summary>
    Private Sub txtEWayBillReq_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEWayBillReq.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            Me.txtEWayBillReq.TextBox1.Text = Me.txtEWayBillReq.ListBox1.Text
            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_EwayBillReq)
            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtEWayBillReq.TextBox1.Text
            Me.txtEWayBillReq.Visible = False

            KpGridUpdateTransportDetail.Focus()
            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    If KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_EwayBillReq).Value = "N" Then
                        If KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1 < RowCount Then
                            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                            KpGridUpdateTransportDetail.Focus()
                        Else
                            cmdSave.Focus()
                        End If
                    Else
                        ' After Y, focus moves right into the distance column so the rest of the
                        ' e-way details can be entered.
                        KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                        KpGridUpdateTransportDetail.Focus()
                    End If
                Else
                    If KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1 < RowCount Then
                        KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridUpdateTransportDetail.Focus()
                    Else
                        cmdSave.Focus()
                    End If
                End If

            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' The distance is stored as typed text. Save passes it through CDbl, so an empty or
    ''' non-numeric value makes the save throw for this row.
    ''' </summary>
    Private Sub txtDistance_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDistance.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Distance)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtDistance.TextBox1.Text
            Me.txtDistance.Visible = False
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' As with the transport editor, the committed mode is the list's selected item, not the typed
    ''' text.
    ''' </summary>
    Private Sub txtListModeofTrans_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtListModeofTrans.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True

            Me.txtListModeofTrans.TextBox1.Text = Me.txtListModeofTrans.ListBox1.Text
            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Mode_Transport)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtListModeofTrans.TextBox1.Text
            Me.txtListModeofTrans.Visible = False
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the e-way bill number, which sits in the last visible column.
    ''' </summary>
    Private Sub txtEwayBillNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEwayBillNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_NotValid = True
            EnterKey_GridList = True

            e.SuppressKeyPress = True
            Me.txtEwayBillNo.Visible = False
            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_EwayBill_No)

            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtEwayBillNo.TextBox1.Text
            Me.txtEwayBillNo.Visible = False
            KpGridUpdateTransportDetail.Focus()

            If e.KeyCode = Keys.Enter Then
                ' The current cell was just set to column 12, so the Else branch runs. Focus goes
                ' to the next row's first cell, or to Save when the next index reaches RowCount.
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    If KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1 < RowCount Then
                        KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridUpdateTransportDetail.Focus()
                    Else
                        cmdSave.Focus()
                    End If
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal. Nothing and DBNull become "", and each
    ''' quote is doubled, so 5' road becomes 5'' road.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Walks the rows in grid order and sends one UPDATE per row, keyed on the hidden voucher code.
    ''' The form is disabled inside Try/Finally, so it is enabled again even when a row throws.
    ''' There is no Catch, so the exception leaves the method, and the success message and Close are
    ''' skipped. Rows sent before the failing one have already been executed as separate statements.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim LoopI As Integer
        Dim rsTemp As ADODB.Recordset
        Dim rsTemp1 As ADODB.Recordset
        Dim tempProgBar As Integer

        Dim tempSqlStr As String

        Dim tempDate As Object
        Dim tempVchNo As Object
        Dim tempPartyName As Object
        Dim tempTransMode As Object

        Dim tempGrNo As Object
        Dim tempGRDate As Object
        Dim tempVehicleNo As Object
        Dim tempStation As Object
        Dim tempPincode As Object

        Dim tempEwayBillReq As Object
        Dim tempDistance As Object
        Dim tempModeofTransport As Object
        Dim tempEwayBillNo As Object
        Dim tempVCHcode As Object


        rsTemp1 = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' The counter starts at 1, so the first row already shows progress. With 4 rows the bar
        ' reads 25, 50, 75 and 100.
        tempProgBar = 1
        Me.Enabled = False
        Try
        For LoopI = 0 To KpGridUpdateTransportDetail.Grid.RowCount - 1
            ' CInt rounds the percentage. With 3 rows the bar reads 33, 67 and 100.
            KpBackScreen1.ProgBar.Value = CInt((tempProgBar / KpGridUpdateTransportDetail.Grid.RowCount) * 100)
            KpBackScreen1.ProgBar.Visible = True
            tempProgBar = tempProgBar + 1

            ' The sleeps and DoEvents let the progress bar repaint while the loop runs on the UI
            ' thread. The form is disabled meanwhile, so no key or click starts another save or
            ' closes it in the middle of this one.
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)

            tempDate = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Date).Value
            tempVchNo = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vchno).Value
            tempPartyName = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Party).Value
            tempTransMode = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Transport).Value
            tempGrNo = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_GR_RR_No).Value
            tempGRDate = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_GR_Date).Value

            tempVehicleNo = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vehicle_No).Value
            tempStation = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Station).Value
            tempPincode = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Pincode).Value
            ' The Y/N text is converted before it goes into the SQL. The result is placed in the
            ' statement without quotes.
            tempEwayBillReq = GlobalConstant.MasterYesNo2TrueFalse(CStr(KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_EwayBillReq).Value))
            tempDistance = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Distance).Value
            tempModeofTransport = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Mode_Transport).Value
            tempEwayBillNo = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_EwayBill_No).Value
            tempVCHcode = KpGridUpdateTransportDetail.Grid.Rows(LoopI).Cells(GrdTag_Vchcode).Value


            ' Text columns pass through SqlText. The GR date must parse as dd-MM-yyyy, and an
            ' empty cell throws too. CDbl reads the distance in the user's culture, and the
            ' invariant culture then writes it with a "." separator, so 12,5 entered under a
            ' comma-decimal culture is sent as 12.5. The transport column takes the Transport
            ' cell's value, and vchcode is placed unquoted in the WHERE clause.
            tempSqlStr = " Update vchtransport  SET transport = '" & SqlText(tempTransMode) & "',dated=" & GlobalConstant.C_MS.getDate(CStr(Date.ParseExact(CStr(tempGRDate), "dd-MM-yyyy", Nothing))) & " , vechile = '" & SqlText(tempVehicleNo) & "', grno = '" & SqlText(tempGrNo) & "', station = '" & SqlText(tempStation) & "', pinno = '" & SqlText(tempPincode) & "', ewayrequire = " & tempEwayBillReq & ", modetransport = '" & SqlText(tempModeofTransport) & "', disinkm = " & CDbl(tempDistance).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", ewaybillno = '" & SqlText(tempEwayBillNo) & "' WHERE Vchcode = " & tempVCHcode & ""
            rsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(tempSqlStr, 1, 0, "")

        Next LoopI
        Finally
            ' Runs after the loop or after any exception, so the form never stays disabled.
            Me.Enabled = True
        End Try
        ' Reached only when every row was sent without an exception. The progress bar is hidden,
        ' the confirmation is shown and the form closes.
        KpBackScreen1.ProgBar.Visible = False
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Data Update"
        frmMsgOk.lblMsg.Text = "Transport Data Successfully Updated"
        frmMsgOk.ShowDialog(Me)
        ' Disposing the default instance makes the next message start from a fresh form.
        frmMsgOk.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving, the same as Escape.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub KpGridUpdateTransportDetail_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridUpdateTransportDetail.Grid_CellLostFocus
        ' Pairs with CellGotFocus: the selection returns to white while focus is away from the
        ' cell.
        KpGridUpdateTransportDetail.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Handles keys on the grid itself. F3 and Alt/Ctrl+M on the Transport cell run the master
    ''' dialogs. Enter on an empty Transport, E-Way Bill Req or Mode cell opens that column's list
    ''' editor. Any other Enter moves focus on. The F3 and M blocks are separate Ifs, and after
    ''' either one the key is not Enter, so the Enter chain below does nothing.
    ''' </summary>
    Private Sub KpGridUpdateTransportDetail_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridUpdateTransportDetail.RowColEnter


        If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Transport) And e.KeyCode = Keys.F3 Then
            ' Without the add right, F3 on the grid does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Add = False Then
                Exit Sub
            End If
            frmF3Transport.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3Transport.lblTitle.Text = "Add Transport Master"
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The cell takes the new name from TextBox1, which is set just below, not from
            ' whichever list item ends up selected.
            txtTransport.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            e.SuppressKeyPress = True
            ' The current cell is re-pointed at the Transport column of the current row before the
            ' new name is written.
            KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Transport)
            KpGridUpdateTransportDetail.Grid.CurrentCell.Value = Me.txtTransport.TextBox1.Text
        End If
        If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Transport) And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Modify = False Then
                Exit Sub
            End If

            frmF3Transport.lblTitle.Text = "Modify Transport Master"
            frmF3Transport.CreateF3MasterCode = 70
            ' The name to modify comes from the Transport cell of the current row.
            frmF3Transport.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Convert.ToString(KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Transport).Value), 70, 0)
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()

            ' An empty Master_AltM after the dialog ends the handler and leaves the cell
            ' unchanged.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTransport.ListBox1.SelectedIndex = 0
            ' The renamed master is written straight into the cell. The editor's text box is not
            ' used here.
            KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Transport).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        ' Enter opens the editor only when the Transport cell is empty, since Len of an empty or
        ' unset cell is 0. Enter on a filled cell falls through to the navigation branch.
        If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Transport) And e.KeyCode = Keys.Enter And Len(KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Transport).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True

            Me.txtTransport.TextBox1.Text = ""
            Me.txtTransport.TextBox1.SelectionStart = 1

            ' The cell rectangle is relative to the grid, so adding KpGridUpdateTransportDetail's
            ' Left and Top places the editor over the cell in form coordinates.
            Me.txtTransport.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtTransport.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtTransport.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtTransport.Visible = True
            Me.txtTransport.Focus()

            ' The text is cleared again after Focus, so the editor starts empty once it is active.
            Me.txtTransport.TextBox1.Text = ""
            Me.txtTransport.TextBox1.SelectionStart = 1

            ' Queues a space keystroke, which goes to the editor that now has focus as if the user
            ' had typed it.
            SendKeys.Send(" ")

        ElseIf (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_EwayBillReq) And e.KeyCode = Keys.Enter And Len(KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_EwayBillReq).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            Me.txtEWayBillReq.TextBox1.Text = ""
            Me.txtEWayBillReq.TextBox1.SelectionStart = 1
            Me.txtEWayBillReq.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtEWayBillReq.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtEWayBillReq.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtEWayBillReq.Visible = True
            Me.txtEWayBillReq.Focus()
            Me.txtEWayBillReq.TextBox1.Text = ""
            Me.txtEWayBillReq.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

        ElseIf (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Mode_Transport) And e.KeyCode = Keys.Enter And Len(KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_Mode_Transport).Value) = 0 Then
            CompInfo.EnterKey_NotValid = True
            e.SuppressKeyPress = True
            Me.txtListModeofTrans.TextBox1.Text = ""
            Me.txtListModeofTrans.TextBox1.SelectionStart = 1
            Me.txtListModeofTrans.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtListModeofTrans.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtListModeofTrans.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtListModeofTrans.Visible = True
            Me.txtListModeofTrans.Focus()
            Me.txtListModeofTrans.TextBox1.Text = ""
            Me.txtListModeofTrans.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

        ElseIf e.KeyCode = Keys.Enter Then
            If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex <> 12) Then
                If (KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_EwayBillReq) And (Me.KpGridUpdateTransportDetail.Grid.Rows(Me.KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(GrdTag_EwayBillReq).Value = "N") Then
                    If KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1 < RowCount Then
                        KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridUpdateTransportDetail.Focus()
                    Else
                        cmdSave.Focus()
                    End If
                Else
                    ' In any other column except 12, focus moves one cell to the right.
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index).Cells(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridUpdateTransportDetail.Focus()
                End If
            Else
                ' From column 12, focus goes to the next row's first cell, or to Save on the last
                ' row.
                If KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1 < RowCount Then
                    KpGridUpdateTransportDetail.Grid.CurrentCell = KpGridUpdateTransportDetail.Grid.Rows(KpGridUpdateTransportDetail.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridUpdateTransportDetail.Focus()
                Else
                    cmdSave.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A printable key on an editable column opens that column's editor over the cell, with the
    ''' typed character as its first text. Tab (9) and Enter (13) are ignored here, because
    ''' RowColEnter handles Enter. Date, voucher number, party and the hidden key column have no
    ''' branch, so typing there changes nothing.
    ''' </summary>
    Private Sub KpGridUpdateTransportDetail_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridUpdateTransportDetail.RowColKeyPress


        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        ' Every branch follows the same order: clear the text, place the editor over the cell,
        ' show it, focus it, then seed it with the key.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Transport Then
            Me.txtTransport.TextBox1.Text = ""
            Me.txtTransport.TextBox1.SelectionStart = 1

            Me.txtTransport.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtTransport.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtTransport.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtTransport.Visible = True
            Me.txtTransport.Focus()
            ' Seeding with the typed key and putting the caret at 1 keeps that first character, so
            ' typing "R" leaves "R" with the next keystroke appended after it.
            Me.txtTransport.TextBox1.Text = e.KeyChar
            Me.txtTransport.TextBox1.SelectionStart = 1
        End If
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_GR_RR_No Then
            Me.txtGRRRNO.TextBox1.Text = ""
            Me.txtGRRRNO.TextBox1.SelectionStart = 1

            Me.txtGRRRNO.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtGRRRNO.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtGRRRNO.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGRRRNO.Visible = True
            Me.txtGRRRNO.Focus()
            Me.txtGRRRNO.TextBox1.Text = e.KeyChar
            Me.txtGRRRNO.TextBox1.SelectionStart = 1
        End If

        ' The GR date editor starts from the typed character. Save later needs the full dd-MM-yyyy
        ' form in this cell.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_GR_Date Then
            Me.txtGRDate.TextBox1.Text = ""
            Me.txtGRDate.TextBox1.SelectionStart = 1

            Me.txtGRDate.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtGRDate.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtGRDate.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGRDate.Visible = True
            Me.txtGRDate.Focus()
            Me.txtGRDate.TextBox1.Text = e.KeyChar
            Me.txtGRDate.TextBox1.SelectionStart = 1
        End If

        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Vehicle_No Then
            Me.txtVehicleNo.TextBox1.Text = ""
            Me.txtVehicleNo.TextBox1.SelectionStart = 1

            Me.txtVehicleNo.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtVehicleNo.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtVehicleNo.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtVehicleNo.Visible = True
            Me.txtVehicleNo.Focus()
            Me.txtVehicleNo.TextBox1.Text = e.KeyChar
            Me.txtVehicleNo.TextBox1.SelectionStart = 1
        End If

        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Station Then
            Me.txtStation.TextBox1.Text = ""
            Me.txtStation.TextBox1.SelectionStart = 1

            Me.txtStation.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtStation.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtStation.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtStation.Visible = True
            Me.txtStation.Focus()
            Me.txtStation.TextBox1.Text = e.KeyChar
            Me.txtStation.TextBox1.SelectionStart = 1
        End If

        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Pincode Then
            Me.txtPincode.TextBox1.Text = ""
            Me.txtPincode.TextBox1.SelectionStart = 1

            Me.txtPincode.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtPincode.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtPincode.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtPincode.Visible = True
            Me.txtPincode.Focus()
            Me.txtPincode.TextBox1.Text = e.KeyChar
            Me.txtPincode.TextBox1.SelectionStart = 1
        End If

        ' The typed character only starts the Y/N editor. On Enter the list's selected item is
        ' what gets committed.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_EwayBillReq Then
            Me.txtEWayBillReq.TextBox1.Text = ""
            Me.txtEWayBillReq.TextBox1.SelectionStart = 1

            Me.txtEWayBillReq.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtEWayBillReq.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtEWayBillReq.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtEWayBillReq.Visible = True
            Me.txtEWayBillReq.Focus()
            Me.txtEWayBillReq.TextBox1.Text = e.KeyChar
            Me.txtEWayBillReq.TextBox1.SelectionStart = 1
        End If

        ' The distance editor accepts any character here. The numeric check happens only when save
        ' calls CDbl.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Distance Then
            Me.txtDistance.TextBox1.Text = ""
            Me.txtDistance.TextBox1.SelectionStart = 1

            Me.txtDistance.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtDistance.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtDistance.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtDistance.Visible = True
            Me.txtDistance.Focus()
            Me.txtDistance.TextBox1.Text = e.KeyChar
            Me.txtDistance.TextBox1.SelectionStart = 1
        End If

        ' As with Y/N, the seeded character starts the mode editor, and the committed value is the
        ' selected list item.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_Mode_Transport Then
            Me.txtListModeofTrans.TextBox1.Text = ""
            Me.txtListModeofTrans.TextBox1.SelectionStart = 1

            Me.txtListModeofTrans.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtListModeofTrans.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtListModeofTrans.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtListModeofTrans.Visible = True
            Me.txtListModeofTrans.Focus()
            Me.txtListModeofTrans.TextBox1.Text = e.KeyChar
            Me.txtListModeofTrans.TextBox1.SelectionStart = 1
        End If

        ' The e-way bill number editor is the last editable column and is opened the same way as
        ' the others.
        If KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex = GrdTag_EwayBill_No Then
            Me.txtEwayBillNo.TextBox1.Text = ""
            Me.txtEwayBillNo.TextBox1.SelectionStart = 1

            Me.txtEwayBillNo.Left = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Left + KpGridUpdateTransportDetail.Left

            Me.txtEwayBillNo.Top = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Top + KpGridUpdateTransportDetail.Top
            Me.txtEwayBillNo.Width = KpGridUpdateTransportDetail.Grid.GetCellDisplayRectangle(KpGridUpdateTransportDetail.Grid.CurrentCell.ColumnIndex, KpGridUpdateTransportDetail.Grid.CurrentCell.RowIndex, False).Width
            Me.txtEwayBillNo.Visible = True
            Me.txtEwayBillNo.Focus()
            Me.txtEwayBillNo.TextBox1.Text = e.KeyChar
            Me.txtEwayBillNo.TextBox1.SelectionStart = 1
        End If

    End Sub
End Class
