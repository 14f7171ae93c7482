' Filters the pending reference rows in the temporary table tempPendingRefDet by one column and
' one condition chosen by the user, then reloads MastList with the matching rows. The column label
' and the condition become a single WHERE clause. The list's columns are rebuilt from the
' inventory configuration, and each record is copied into a row array in that same column order.
' Form fields shape both steps: tmpGetProcessRange, tempvchtype, temprectype and the hsize widths.
' Each list item gets a checkbox and a semicolon-joined key in its Tag, and FormatSqlNumber turns
' the quantity filter text into invariant-culture numeric text.
Imports ADODB
Imports System.Data.OleDb
Imports System.Globalization


Partial Public Class FrmPendingOrderWO
    Inherits Form


    ''' <summary>
    ''' Rebuilds MastList from scratch for one filter. fltrcol is a list column header such as "Item
    ''' Name" or "Pen. Qty.", fltrcondtn is one of "Having", "Not Having", "Starting" or
    ''' "Containing", and fltrvalue is the text the user typed.
    ''' </summary>
    Private Sub LoadPurchaseOrderVchfltr(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String)

        Dim cnstg As String

        ' Each text branch puts fltrvalue inside single quotes, so embedded quotes are doubled
        ' first. For example, O'Neil becomes O''Neil and stays one literal.
        If fltrvalue IsNot Nothing Then
            fltrvalue = fltrvalue.Replace("'", "''")
        End If

        ConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)

        ' The items and the columns are both cleared because the column set depends on
        ' configuration, and it is added again below in the exact order the row array is filled.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()


        ' Each header label maps to a table column, and "Ref No" and "Work Order" both map to
        ' refno. Tracking ID maps to t1 and Process maps to v4. Having gives =, Not Having gives
        ' <>, Starting gives LIKE 'value%', and Containing gives LIKE '%value%'.
        If fltrcol = "Date" And fltrcondtn = "Having" Then

            ' The date is typed as dd-MM-yyyy and changed by C_MS.getLongDate into the form stored
            ' in dated. Input in any other layout, such as 2024-01-05, makes ParseExact throw a
            ' FormatException. For equality the converted value is not quoted.
            cnstg = " dated = " & (C_MS.getLongDate(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "

        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Having" Then

            cnstg = " refno = '" & fltrvalue & "'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then

            cnstg = " itemname = '" & fltrvalue & "'"

        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then

            cnstg = " partyname = '" & fltrvalue & "'"

        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then

            cnstg = " para1 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then

            cnstg = " para2 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then

            cnstg = " para3 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then

            cnstg = " para4 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then

            cnstg = " para5 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then

            ' The quantity goes through FormatSqlNumber, so the comparison is numeric and not
            ' quoted. An input such as 1e1 becomes 10.
            cnstg = " pendingqty = " & FormatSqlNumber(fltrvalue) & ""

        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then

            ' Due Date is compared as the raw text the user typed and is not converted like Date.
            cnstg = " duedate = '" & fltrvalue & "'"

        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then

            cnstg = " t1 = '" & fltrvalue & "'"

        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then

            cnstg = " v4 = '" & fltrvalue & "'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then

            cnstg = " dated <> " & (C_MS.getLongDate(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "

        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Not Having" Then

            cnstg = " refno <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then

            cnstg = " itemname <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then

            cnstg = " partyname <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then

            cnstg = " para1 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then

            cnstg = " para2 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then

            cnstg = " para3 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then

            cnstg = " para4 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then

            cnstg = " para5 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then

            cnstg = " pendingqty <> " & FormatSqlNumber(fltrvalue) & ""

        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then

            cnstg = " duedate <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then

            cnstg = " t1 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then

            cnstg = " v4 <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then

            ' For the LIKE conditions on Date, the converted long date is wrapped in quotes and %
            ' wildcards, so dated is matched as text.
            cnstg = " dated like '" & (C_MS.getLongDate(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"

        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Starting" Then

            cnstg = " refno like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then

            cnstg = " itemname like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then

            cnstg = " partyname like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then

            cnstg = " para1 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then

            cnstg = " para2 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then

            cnstg = " para3 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then

            cnstg = " para4 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then

            cnstg = " para5 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then

            ' For Starting and Containing, the normalised quantity is quoted and matched with
            ' LIKE, so 5 also matches 50 or 5.25 when starting.
            cnstg = " pendingqty like '" & FormatSqlNumber(fltrvalue) & "%'"

        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then

            cnstg = " duedate like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then

            cnstg = " t1 like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then

            cnstg = " v4 like '" & fltrvalue & "%'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then

            cnstg = " dated like '%" & (C_MS.getLongDate(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"

        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Containing" Then

            cnstg = " refno like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then

            cnstg = " itemname like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then

            cnstg = " partyname like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then

            cnstg = " para1 like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then

            cnstg = " para2 like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then

            cnstg = " para3 like '%" & fltrvalue & "%'"


        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then

            cnstg = " para4 like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then

            cnstg = " para5 like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then

            cnstg = " pendingqty like '%" & FormatSqlNumber(fltrvalue) & "%'"

        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then

            cnstg = " duedate like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then

            cnstg = " t1 like '%" & fltrvalue & "%'"

        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then

            cnstg = " v4 like '%" & fltrvalue & "%'"

        End If

        ' Optional columns come first: Tracking ID when item tracking numbers are shown, then
        ' Process when tmpGetProcessRange is "ALL". The row loop tests the same two flags in the
        ' same order, so both places must change together.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            MastList.Columns.Add("Tracking ID", 120, HorizontalAlignment.Left)
        End If
        If (tmpGetProcessRange = "ALL") Then
            MastList.Columns.Add("Process", 80, HorizontalAlignment.Left)
        End If
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        ' A parameter count of 1 to 4 adds that many Para columns. Any other value, including 0,
        ' adds all five. The widths come from the form's hsize1 to hsize5 fields.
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
        ' The last column is shown when either sale order party or sale quotation party is
        ' enabled. Its header is "Party Name" for list setting 0 or 1 and "Saleman" otherwise, but
        ' the cell is filled from partyname in both cases.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then

            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 Then
                MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Saleman", 150, HorizontalAlignment.Left)
            End If
        End If

        ' The row buffer holds 21 slots. At most twelve columns can be added (tracking, process,
        ' ref, item, five parameters, quantity, due date, party), so index j never runs past it.
        Dim ttlrow() As String = Nothing

        ReDim ttlrow(20)

        Dim objitmx As ListViewItem

        ' Checkboxes let the user pick several pending rows. Details view with full-row select
        ' shows the column layout built above.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True


        Dim j As Integer = 0
        Dim rs As New Recordset

        ' cnstg is the only condition in the WHERE clause, so every row of tempPendingRefDet that
        ' fails the filter is left out of the list.
        rs = C_EQ.RunTmpSqlQueryReturn("select * from tempPendingRefDet where " + cnstg + "", 1)

        ' The loop reads the recordset forward until EOF and calls MoveNext at the end of each
        ' pass. An empty result leaves the list with headers only.
        Do While rs.EOF = False

            ' Slots 0 to 10 are blanked for each record. Slots that a column uses are overwritten
            ' below in any case.
            ttlrow(0) = ""
            ttlrow(1) = ""
            ttlrow(2) = ""
            ttlrow(3) = ""
            ttlrow(4) = ""
            ttlrow(5) = ""
            ttlrow(6) = ""
            ttlrow(7) = ""
            ttlrow(8) = ""
            ttlrow(9) = ""
            ttlrow(10) = ""

            ' j is the next column position. It restarts at zero for each record and advances once
            ' for every column added above, whether or not the field had a value.
            j = 0

            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                ttlrow(j) = rs.Fields("t1").Value
                j = j + 1
            End If
            If (tmpGetProcessRange = "ALL") Then
                ttlrow(j) = rs.Fields("v4").Value
                j = j + 1
            End If

            ttlrow(j) = rs.Fields("refno").Value
            j = j + 1
            ttlrow(j) = rs.Fields("itemname").Value
            j = j + 1

            ' The branch structure matches the column setup, so counts other than 1 to 4 fill five
            ' parameter cells. A stored parameter code is shown as its name through
            ' C_MS.MasterParameterCode2Name, and a NULL code gives an empty cell so the later
            ' columns do not shift left.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then

                    If Not IsDBNull(rs.Fields("para1").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then

                    If Not IsDBNull(rs.Fields("para1").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para2").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If


                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then

                    If Not IsDBNull(rs.Fields("para1").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para2").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para3").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If


                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then

                    If Not IsDBNull(rs.Fields("para1").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para2").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para3").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para4").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If


                Else
                    If Not IsDBNull(rs.Fields("para1").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para2").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para3").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para4").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If

                    If Not IsDBNull(rs.Fields("para5").Value) Then
                        ttlrow(j) = C_MS.MasterParameterCode2Name(rs.Fields("para5").Value)
                        j = j + 1
                    Else
                        ttlrow(j) = ""
                        j = j + 1
                    End If
                End If
            End If

            ' For voucher type 8 with record type 41, v6 decides the display. When v6 is 1 the
            ' quantity is shown plain; otherwise it is wrapped in parentheses. In both cases the
            ' sign is dropped first, so -5 and 5 look the same and only the parentheses mark the
            ' v6 case.
            If tempvchtype = 8 And temprectype = 41 Then

                If rs.Fields("v6").Value = 1 Then
                    If rs.Fields("pendingqty").Value < 0 Then
                        ttlrow(j) = KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)
                        j = j + 1
                    Else
                        ttlrow(j) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                        j = j + 1
                    End If
                Else
                    If rs.Fields("pendingqty").Value < 0 Then
                        ttlrow(j) = "(" & (KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)) & ")"
                        j = j + 1
                    Else
                        ttlrow(j) = "(" & KPCurrencyFormat(rs.Fields("pendingqty").Value, 2) & ")"
                        j = j + 1
                    End If
                End If

            Else

                ' For all other voucher and record types, the absolute pending quantity is
                ' formatted with two as the second argument to KPCurrencyFormat.
                If rs.Fields("pendingqty").Value < 0 Then
                    ttlrow(j) = KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)
                    j = j + 1
                Else
                    ttlrow(j) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                    j = j + 1
                End If
            End If

            ' The due date is shown as dd-MM-yyyy, the same layout the Date filter expects as
            ' input.
            ttlrow(j) = Format(rs.Fields("duedate").Value, "dd-MM-yyyy")
            j = j + 1

            ' This uses the same condition as the party column header, so a cell is added exactly
            ' when that column exists.
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then
                ttlrow(j) = rs.Fields("partyname").Value
                j = j + 1
            End If

            ' The item is built from the whole buffer, and only the slots that have matching
            ' columns are displayed.
            objitmx = New ListViewItem(ttlrow)
            ' The Tag packs vchcode, refcode, itemsrno and srno, each followed by a semicolon. A
            ' NULL srno is stored as 0, so the Tag always has four fields. For example, vchcode
            ' 12, refcode 3, itemsrno 2 and a NULL srno give "12;3;2;0;".
            If IsDBNull(rs.Fields("srno").Value) Then
                objitmx.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & "0" & ";"
            Else
                objitmx.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & rs.Fields("srno").Value & ";"
            End If


            MastList.Items.Add(objitmx)

            rs.MoveNext()

        Loop

        ' The recordset is closed once every row has been added to the list.
        rs.Close()

    End Sub

    ''' <summary>
    ''' Parses the text with the invariant culture and NumberStyles.Float, which allows a sign, a
    ''' decimal point and an exponent but no thousands separator. It then writes the number back
    ''' with invariant formatting, so the SQL always uses a dot as the decimal separator. For
    ''' example, "12.50" stays "12.50" because Decimal keeps its scale. An input such as "1,000" or
    ''' an empty string throws a FormatException.
    ''' </summary>
    Private Shared Function FormatSqlNumber(ByVal value As String) As String
        Return Decimal.Parse(value, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

End Class
