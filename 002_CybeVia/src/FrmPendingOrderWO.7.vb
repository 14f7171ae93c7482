' Fills the MastList list view with pending reference rows read from the tempPendingRefDet table,
' narrowed by at most one filter made of a column caption, a "Having" or "Not Having" condition
' and a typed value. The method first turns the filter into a single WHERE condition, then
' rebuilds the columns to match the configured number of inventory parameters, runs the query
' through C_EQ.RunTmpSqlQueryReturn and adds one checked-list row per record. The order in which
' columns are added and the order in which each row's string array is filled must stay the same,
' because the list view pairs them by position. Each row's Tag keeps the record's keys joined by
' semicolons.
Imports ADODB
Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole list on every call. A caption or condition that matches no branch gives
    ''' the condition 1 = 1, so every row of tempPendingRefDet is loaded; for example fltrcol
    ''' "Para6" with "Having" shows all rows.
    ''' </summary>
    Private Sub LoadJobWorkOutVchfltr(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String)
        Dim whrcls As String
        Dim ilist As ListViewItem
        Dim rs As Recordset
        Dim sSql As String
        Dim ctr As Integer
        Dim dbldatefmt As String
        Dim str(20) As String

        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Columns are cleared as well as items because the parameter column count is read again
        ' from ConfInventoryVij on every call and may differ from the last load.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        ' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g.
        ' O'Brien becomes O''Brien. This runs before the date branches parse the value as well.
        fltrvalue = Replace(fltrvalue, "'", "''")

        ' fltrcol matches the column captions. "Ref No", "Work Order" and "Job ID" all filter on
        ' refno, the column shown as "Job ID".
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' ParseExact needs exactly two-digit day, two-digit month and four-digit year, e.g.
            ' "07-03-2024"; "7-3-2024" or an empty value throws FormatException before any query
            ' runs. The parsed date goes through C_MS.getLongDate and is compared unquoted, unlike
            ' the due date.
            dbldatefmt = DateTime.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing)
            whrcls = " dated = " & C_MS.getLongDate(dbldatefmt) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order" Or fltrcol = "Job ID") And fltrcondtn = "Having" Then
            whrcls = " refno = '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            whrcls = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            whrcls = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            whrcls = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            whrcls = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            whrcls = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            whrcls = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            whrcls = " pendingqty = " & Str(Val(fltrvalue)) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            ' The due date is compared as quoted text exactly as typed, with no date parsing,
            ' unlike the Date branch.
            whrcls = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            dbldatefmt = DateTime.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing)
            whrcls = " dated <> " & C_MS.getLongDate(dbldatefmt) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order" Or fltrcol = "Job ID") And fltrcondtn = "Not Having" Then
            whrcls = " refno <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            whrcls = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            whrcls = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            whrcls = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            whrcls = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            whrcls = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            whrcls = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            whrcls = " pendingqty <> " & Str(Val(fltrvalue)) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            whrcls = " duedate <> '" & fltrvalue & "'"
        Else
            ' No filter: this condition is true for every row, so the WHERE clause stays valid.
            whrcls = " 1 = 1 "
        End If

        ' Fixed leading columns; their order must match slots 0, 1 and 2 of the row array filled
        ' below.
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)

        ' Any NumberofParameter other than 1 to 4, including 0 or values above 5, falls to the
        ' Else branch and adds all five parameter columns. The widths come from hsize1 to hsize5.
        If ConfInventoryVij.ParameterDetails = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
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

        ' These two trailing columns follow whatever parameter columns were added, so their
        ' position shifts with the parameter count.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)

        ' Check boxes let the user tick rows; the Tag set on each item carries the keys needed to
        ' act on a ticked row.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        ctr = 0

        Dim iscommitted As Integer

        ' The new Recordset is replaced at once by the one the query call returns.
        rs = New Recordset
        ' whrcls is set on every branch, so "where" is always followed by a condition.
        sSql = "select * from tempPendingRefDet where " & whrcls & ""
        iscommitted = 1
        rs = C_EQ.RunTmpSqlQueryReturn(sSql, iscommitted)

        ' Reads the recordset forward once, one list row per record; an empty result leaves the
        ' list with columns but no items.
        Do While rs.EOF = False
            ' Each row writes at most ten slots (indices 0 to 9: three fixed, up to five
            ' parameters, quantity and due date), so clearing slots 0 to 10 removes every value
            ' left from the previous record.
            str(0) = ""
            str(1) = ""
            str(2) = ""
            str(3) = ""
            str(4) = ""
            str(5) = ""
            str(6) = ""
            str(7) = ""
            str(8) = ""
            str(9) = ""
            str(10) = ""
            ctr = 0
            ' Uses the same dd-MM-yyyy pattern that the Date filter parses, so a date copied from
            ' the list can be typed back as a filter value.
            str(ctr) = Format(rs.Fields("dated").Value, "dd-MM-yyyy")
            ctr = ctr + 1
            ' refno is the value shown under "Job ID" and is what the "Ref No", "Work Order" and
            ' "Job ID" filters compare.
            str(ctr) = rs.Fields("refno").Value
            ctr = ctr + 1
            str(ctr) = rs.Fields("itemname").Value
            ctr = ctr + 1

            ' Must follow the same branches as the column setup above. Every parameter slot
            ' advances ctr even when the field is null, so quantity and due date stay under their
            ' own columns. Stored parameter codes are shown as names via
            ' C_MS.MasterParameterCode2Name, while the Para filters compare the stored column
            ' values.
            If ConfInventoryVij.ParameterDetails = True Then
                If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para4").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                Else
                    ' Like the column setup, this Else covers every count outside 1 to 4 and reads
                    ' all five parameter fields.
                    If IsDBNull(rs.Fields("para1").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para1").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para2").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para2").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para3").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para3").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para4").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para4").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                    If IsDBNull(rs.Fields("para5").Value) = False Then
                        str(ctr) = C_MS.MasterParameterCode2Name(rs.Fields("para5").Value)
                        ctr = ctr + 1
                    Else
                        str(ctr) = ""
                        ctr = ctr + 1
                    End If
                End If
            End If

            ' Only for the form-level pair tempvchtype 8 and temprectype 41, rows whose v6 is not
            ' 1 show the quantity in parentheses. In every branch the sign is dropped before
            ' formatting, so -5 and 5 produce the same text.
            If tempvchtype = 8 And temprectype = 41 Then
                If rs.Fields("v6").Value = 1 Then
                    If rs.Fields("pendingqty").Value < 0 Then
                        str(ctr) = KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)
                        ctr = ctr + 1
                    Else
                        str(ctr) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                        ctr = ctr + 1
                    End If
                Else
                    If rs.Fields("pendingqty").Value < 0 Then
                        str(ctr) = "(" & KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2) & ")"
                        ctr = ctr + 1
                    Else
                        str(ctr) = "(" & KPCurrencyFormat(rs.Fields("pendingqty").Value, 2) & ")"
                        ctr = ctr + 1
                    End If
                End If
            Else
                ' For every other voucher and record type the quantity is always shown without its
                ' sign and without parentheses.
                If rs.Fields("pendingqty").Value < 0 Then
                    str(ctr) = KPCurrencyFormat(rs.Fields("pendingqty").Value * -1, 2)
                    ctr = ctr + 1
                Else
                    str(ctr) = KPCurrencyFormat(rs.Fields("pendingqty").Value, 2)
                    ctr = ctr + 1
                End If
            End If

            ' The due date is formatted the same way as the leading Date column.
            str(ctr) = Format(rs.Fields("duedate").Value, "dd-MM-yyyy")
            ctr = ctr + 1

            ' The item is built from the whole array, so its first text becomes the Date cell and
            ' the rest become subitems in column order.
            ilist = New ListViewItem(str)
            ' Tag layout is vchcode;refcode;itemsrno;srno; with a trailing semicolon, and srno
            ' written as 0 when null, e.g. "12;3;1;0;". Splitting on ";" gives five parts, the
            ' last one empty.
            If IsDBNull(rs.Fields("srno").Value) Then
                ilist.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & "0" & ";"
            Else
                ilist.Tag = rs.Fields("vchcode").Value & ";" & rs.Fields("refcode").Value & ";" & rs.Fields("itemsrno").Value & ";" & rs.Fields("srno").Value & ";"
            End If
            MastList.Items.Add(ilist)
            rs.MoveNext()
        Loop
        ' The recordset is closed only after the loop has read every record.
        rs.Close()

    End Sub

End Class
