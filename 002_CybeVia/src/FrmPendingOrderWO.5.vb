' Fills the MastList checkbox grid with rows from the tempPendingRefDet table, filtered by up to
' two user conditions. Each condition pairs a column label with one of the words "Having", "Not
' Having", "Starting" or "Containing", and becomes one SQL fragment; NumericFilterValue puts
' quantity values into a fixed numeric form. The two fragments are joined by the text of
' AndOrEnd.ListBox1, and that string becomes the WHERE clause. The grid's columns are rebuilt on
' each call from the global inventory settings and from tmpGetProcessRange, and the same checks
' decide the order in which each row's values are written, so headers and cells stay aligned only
' if both parts change together. Each row's Tag keeps the record's codes as a semicolon-separated
' string.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

#Region "LoadPO List"
    Private Sub LoadPurchaseOrderVchfltr2(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String)
        ConfigMisc3 = LoadConfigMiscInfo3(CLng(7))

        '13/09/2006
        Dim ss As String
        Dim ss2 As String
        ' Both items and columns are cleared because the columns are added again below on every
        ' call; clearing only the items would stack a second set of headers onto the first.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        ' Doubling each single quote keeps a value such as O'Neil inside its quoted SQL literal as
        ' O''Neil. The date and quantity branches below also receive the escaped text, but a value
        ' in their expected form has no quotes, so the parsing there is unaffected.
        fltrvalue = Replace(fltrvalue, "'", "''")
        fltrvalue2 = Replace(fltrvalue2, "'", "''")

        ' The chain is tried top to bottom and the first matching label and condition pair sets
        ' ss. If no pair matches, ss stays Nothing, and VB's & operator treats that as an empty
        ' string in strwhere.
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' The date must be typed exactly as dd-MM-yyyy, otherwise ParseExact throws a
            ' FormatException; with a Nothing provider it uses the current culture. The parsed
            ' date goes through CStr to C_MS.getLongDate, and the result is inserted without
            ' quotes for the = and <> tests.
            ss = " dated = " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Having" Then
            ' "Ref No" and "Work Order" are two labels for the same refno column, so either header
            ' filters identically.
            ss = " refno = '" & fltrvalue & "'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            ss = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then
            ss = " partyname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            ss = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            ss = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            ss = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            ss = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            ss = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            ' The quantity goes through NumericFilterValue and is compared unquoted as a number,
            ' so non-numeric text throws here rather than reaching the query.
            ss = " pendingqty = " & NumericFilterValue(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            ' Unlike the Date branch, the due date text is compared as typed, with no parsing or
            ' conversion.
            ss = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then
            ' "Tracking ID" maps to column t1 and "Process" to column v4; these are the fields the
            ' grid loop reads for those headers.
            ss = " t1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then
            ss = " v4 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            ' Same date conversion as the Having branch, with <> instead of =.
            ss = " dated <> " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Not Having" Then
            ss = " refno <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            ss = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then
            ss = " partyname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            ss = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            ss = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            ss = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            ss = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            ss = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            ss = " pendingqty <> " & NumericFilterValue(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            ss = " duedate <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then
            ss = " t1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then
            ss = " v4 <> '" & fltrvalue & "'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then
            ' Starting wraps the converted date in quotes and adds a trailing %, so the column is
            ' matched as text by its leading characters.
            ss = " dated like '" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Starting" Then
            ss = " refno like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then
            ss = " itemname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then
            ss = " partyname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then
            ss = " para1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then
            ss = " para2 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then
            ss = " para3 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then
            ss = " para4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then
            ss = " para5 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then
            ' The LIKE tests on pendingqty match the number's text, so Starting with 12 matches
            ' 12, 120 and 12.5.
            ss = " pendingqty like '" & NumericFilterValue(fltrvalue) & "%'"
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then
            ss = " duedate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then
            '' '' ''20/06/2017
            ss = " t1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then
            ss = " v4 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then
            ' Containing puts % on both sides, so the value can match anywhere in the column's
            ' text.
            ss = " dated like '%" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Containing" Then
            ss = " refno like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then
            ss = " itemname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then
            ss = " partyname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then
            ss = " para1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then
            ss = " para2 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then
            ss = " para3 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then
            ss = " para4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then
            ss = " para5 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then
            ss = " pendingqty like '%" & NumericFilterValue(fltrvalue) & "%'"
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then
            ss = " duedate like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then
            ss = " t1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then
            ss = " v4 like '%" & fltrvalue & "%'"

        End If

        ' The second condition follows exactly the same table of labels and conditions as the
        ' first, writing ss2 from fltrcol2, fltrcondtn2 and fltrvalue2; a change to one chain has
        ' to be made in the other too.
        If fltrcol2 = "Date" And fltrcondtn2 = "Having" Then
            ss2 = " dated = " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Having" Then
            ss2 = " refno = '" & fltrvalue2 & "'"

        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Having" Then
            ss2 = " itemname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Having" Then
            ss2 = " partyname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Having" Then
            ss2 = " para1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Having" Then
            ss2 = " para2 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Having" Then
            ss2 = " para3 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Having" Then
            ss2 = " para4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Having" Then
            ss2 = " para5 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Having" Then
            ' Same numeric normalising as the first condition, so "1,250.5" in an English culture
            ' becomes 1250.5 in the SQL.
            ss2 = " pendingqty = " & NumericFilterValue(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Having" Then
            ss2 = " duedate = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Having" Then
            ss2 = " t1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Having" Then
            ss2 = " v4 = '" & fltrvalue2 & "'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Not Having" Then
            ss2 = " dated <> " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Not Having" Then
            ss2 = " refno <> '" & fltrvalue2 & "'"

        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Not Having" Then
            ss2 = " itemname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Not Having" Then
            ss2 = " partyname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Not Having" Then
            ss2 = " para1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Not Having" Then
            ss2 = " para2 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Not Having" Then
            ss2 = " para3 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Not Having" Then
            ss2 = " para4 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Not Having" Then
            ss2 = " para5 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Not Having" Then
            ss2 = " pendingqty <> " & NumericFilterValue(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Not Having" Then
            ss2 = " duedate <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Not Having" Then
            ss2 = " t1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Not Having" Then
            ss2 = " v4 <> '" & fltrvalue2 & "'"


        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Starting" Then
            ss2 = " dated like '" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Starting" Then
            ss2 = " refno like '" & fltrvalue2 & "%'"

        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Starting" Then
            ss2 = " itemname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Starting" Then
            ss2 = " partyname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Starting" Then
            ss2 = " para1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Starting" Then
            ss2 = " para2 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Starting" Then
            ss2 = " para3 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Starting" Then
            ss2 = " para4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Starting" Then
            ss2 = " para5 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Starting" Then
            ss2 = " pendingqty like '" & NumericFilterValue(fltrvalue2) & "%'"
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Starting" Then
            ss2 = " duedate like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Starting" Then
            '' '' ''20/06/2017
            ss2 = " t1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Starting" Then
            ss2 = " v4 like '" & fltrvalue2 & "%'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Containing" Then
            ss2 = " dated like '%" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Containing" Then
            ss2 = " refno like '%" & fltrvalue2 & "%'"

        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Containing" Then
            ss2 = " itemname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Containing" Then
            ss2 = " partyname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Containing" Then
            ss2 = " para1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Containing" Then
            ss2 = " para2 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Containing" Then
            ss2 = " para3 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Containing" Then
            ss2 = " para4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Containing" Then
            ss2 = " para5 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Containing" Then
            ss2 = " pendingqty like '%" & NumericFilterValue(fltrvalue2) & "%'"
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Containing" Then
            ss2 = " duedate like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Containing" Then
            ss2 = " t1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Containing" Then
            ss2 = " v4 like '%" & fltrvalue2 & "%'"

        End If

        Dim strwhere As String
        ' The connector is whatever text AndOrEnd.ListBox1 holds. For example ss " refno like
        ' 'WO1%'", connector AND and ss2 " itemname = 'Bolt'" give " refno like 'WO1%' AND
        ' itemname = 'Bolt'".
        strwhere = ss & " " & AndOrEnd.ListBox1.Text & " " & ss2

        ' Column order here must match the order in which the loop below writes lvItms: tracking
        ' ID, process, ref no, item name, parameters, pending quantity, due date, then party.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            MastList.Columns.Add("Tracking ID", 120, HorizontalAlignment.Left)
        End If

        ' The Process column appears only when tmpGetProcessRange is "ALL", and the loop checks
        ' the same value before writing v4.
        If tmpGetProcessRange = "ALL" Then
            MastList.Columns.Add("Process", 80, HorizontalAlignment.Left)
        End If
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        ' Parameter columns use the form's hsize1 to hsize5 widths. Any NumberofParameter other
        ' than 1 to 4, including 0, falls to the Else branch and shows all five columns.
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
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)
        ' The header is "Party Name" or "Saleman" depending on the party-list settings, but the
        ' loop checks only the outer enable flags and always fills this cell from the partyname
        ' field.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 Then

                MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Saleman", 150, HorizontalAlignment.Left)
            End If
        End If

        Dim lvItms() As String
        ' ReDim gives indexes 0 to 20. The widest row uses 12 cells: tracking ID, process, ref no,
        ' item name, five parameters, quantity, due date and party.
        ReDim lvItms(20)

        ' These display settings are reapplied on every call and do not depend on the filter.
        With MastList
            ' Turn on the CheckBoxes.
            .CheckBoxes = True
            ' Display items in a grid.
            .View = View.Details
            ' Display the grid lines.
            .GridLines = True
            ' Select the whole row when any part of it is clicked.
            .FullRowSelect = True
        End With

        Dim lvItem As ListViewItem
        Dim icols As Integer
        Dim strcmd As String

        icols = 0

        Dim rs As New ADODB.Recordset
        ' The whole WHERE clause comes from strwhere, so the query's result depends only on the
        ' two fragments and the connector built above.
        strcmd = "select * from tempPendingRefDet where " & strwhere & ""
        rs = C_EQ.RunTmpSqlQueryReturn(strcmd, 1)


        ' Each pass builds one grid row from the current record and moves to the next one at the
        ' end; without the MoveNext the loop would never reach EOF.
        While rs.EOF = False
            ' Clearing the first eleven slots resets the cells before each row; every row then
            ' writes the same number of slots in the same order, so each value lines up with its
            ' header.
            lvItms(0) = ""
            lvItms(1) = ""
            lvItms(2) = ""
            lvItms(3) = ""
            lvItms(4) = ""
            lvItms(5) = ""
            lvItms(6) = ""
            lvItms(7) = ""
            lvItms(8) = ""
            lvItms(9) = ""
            lvItms(10) = ""
            ' icols is the next free cell; each value written moves it on by one, so optional
            ' columns shift all later cells to the right.
            icols = 0
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                ' Tracking ID, process, ref no and item name are assigned straight from the
                ' record, while the parameter fields below are checked for DBNull first.
                lvItms(icols) = rs.Fields("t1").Value
                icols = icols + 1
            End If
            If tmpGetProcessRange = "ALL" Then
                lvItms(icols) = rs.Fields("v4").Value
                icols = icols + 1
            End If
            lvItms(icols) = rs.Fields("refno").Value
            icols = icols + 1
            lvItms(icols) = rs.Fields("itemname").Value
            icols = icols + 1

            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then

                    ' A non-null parameter code is shown through C_MS.MasterParameterCode2Name; a
                    ' DBNull value leaves an empty cell but still advances icols so later columns
                    ' keep their place.
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para4").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                Else
                    ' This Else covers every parameter count not handled above and fills five
                    ' cells, matching the five headers added in the same case.
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para4").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                    If IsDBNull(rs.Fields("para5").Value) = False Then
                        lvItms(icols) = C_MS.MasterParameterCode2Name(rs.Fields("para5").Value)
                        icols = icols + 1
                    Else
                        lvItms(icols) = ""
                        icols = icols + 1
                    End If
                End If
            End If
            ' Only for this tempvchtype and temprectype pair does v6 decide how the quantity is
            ' shown. The sign is always dropped: a pendingqty of -5 is formatted as 5, and when v6
            ' is not 1 it is shown as "(5.00)"-style text wrapped in parentheses.
            If tempvchtype = 8 And temprectype = 41 Then
                ' With v6 equal to 1 the quantity is shown plain, whatever its sign.
                If rs.Fields("v6").Value = 1 Then
                    If rs.Fields("pendingqty").Value < 0 Then
                        lvItms(icols) = (KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2))
                        icols = icols + 1
                    Else
                        lvItms(icols) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                        icols = icols + 1
                    End If
                Else
                    ' When v6 is anything other than 1 the same absolute value is wrapped in
                    ' parentheses, so this pair can show both plain and bracketed rows in one
                    ' list.
                    If rs.Fields("pendingqty").Value < 0 Then
                        lvItms(icols) = "(" & (KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)) & ")"
                        icols = icols + 1
                    Else
                        lvItms(icols) = "(" & KPCurrencyFormat(rs.Fields("pendingqty").Value, 2) & ")"
                        icols = icols + 1
                    End If
                End If
            Else
                ' For every other voucher and record type the absolute value is shown with no
                ' parentheses, so -5 and 5 look the same.
                If rs.Fields("pendingqty").Value < 0 Then
                    lvItms(icols) = (KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2))
                    icols = icols + 1
                Else
                    lvItms(icols) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                    icols = icols + 1
                End If

            End If
            ' The due date is displayed as dd-MM-yyyy, while the Due Date filter above matches the
            ' stored column text as typed.
            lvItms(icols) = Format(rs.Fields("duedate").Value, "dd-MM-yyyy")
            icols = icols + 1

            ' This uses the same outer test as the party header, so the cell exists exactly when
            ' the column does.
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then

                lvItms(icols) = rs.Fields("partyname").Value
                icols = icols + 1
            End If

            ' The row takes the whole array; its first cells follow the column order set up above.
            lvItem = New ListViewItem(lvItms)
            ' Tag holds vchcode;refcode;itemsrno;srno; with a trailing semicolon, and a null srno
            ' is written as 0. For vchcode 101, refcode 7, itemsrno 3 and a null srno the Tag is
            ' "101;7;3;0;".
            If IsDBNull(rs.Fields("srno").Value) = True Then
                lvItem.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & "0" & ";"
            Else
                lvItem.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & rs.Fields("srno").Value & ";"
            End If
            MastList.Items.Add(lvItem)

            rs.MoveNext()

        End While
        ' The recordset is closed only after the loop ends; an exception inside the loop leaves it
        ' open.
        rs.Close()
    End Sub

    ''' <summary>
    ''' Parses the text with the current culture and writes it back with the invariant culture, so
    ''' the SQL always gets a dot as decimal separator and no grouping. Decimal keeps its scale, so
    ''' "12.50" stays "12.50". Text that is not a number throws a FormatException, and values
    ''' outside the Decimal range throw an OverflowException.
    ''' </summary>
    Private Function NumericFilterValue(ByVal value As String) As String
        Return Decimal.Parse(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region
End Class
