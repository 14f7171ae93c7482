' Rebuilds the MastList check-box list from the tempPendingRefDet table, keeping only the rows
' that match one column filter the user picked. The method first turns a display column name and
' one of four conditions (Having, Not Having, Starting, Containing) into a WHERE clause. It then
' lays out the columns and copies each recordset row into a string array whose order must match
' the column order. The number of parameter columns comes from ConfInventoryVij and is read twice,
' once for headers and once per row, so both readings must agree. Each row stores its keys in its
' Tag as a semicolon-separated string, and the recordset is closed in Finally.
Imports ADODB
Imports BarcodeLib
Imports GALRAZO
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fltrcol must be one of the header texts added below, and fltrcondtn must be one of the four
    ''' condition words. A pair that matches no branch leaves fltrstr without a clause. The whole
    ''' list is cleared and rebuilt on every call.
    ''' </summary>
    Private Sub LoadJobWorkOutVchfltr(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String)
        Dim fltrstr As String
        ' Reloads the shared ConfigMisc3 value before the list is rebuilt.
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        Dim n As Integer 'counter for any loop
        ' Clearing both items and columns is needed because the column set depends on the
        ' parameter configuration, which may differ from the last load.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        Dim rsMast As ADODB.Recordset
        Dim litem As ListViewItem

        ' Single quotes are doubled so that a value such as O'Neil becomes O''Neil and stays
        ' inside the quoted SQL literal. With "Starting" on Party Name this produces: partyname
        ' like 'O''Neil%'.
        fltrvalue = Replace(fltrvalue, "'", "''")
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' The user types dates as dd-MM-yyyy. ParseExact throws FormatException on any other
            ' shape. The value is rewritten as MM/dd/yyyy with the invariant culture and wrapped
            ' in # delimiters, so the literal does not depend on the machine's regional settings.
            fltrstr = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Having" Then
            fltrstr = " refno = '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            fltrstr = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then
            fltrstr = " partyname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            fltrstr = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            fltrstr = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            fltrstr = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            fltrstr = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            fltrstr = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            ' Val reads the leading number and ignores the rest, so "12.5 kg" becomes 12.5 and
            ' non-numeric text becomes 0. Invariant formatting keeps the decimal point as a dot in
            ' the SQL.
            fltrstr = " pendingqty = " & Val(fltrvalue).ToString(Globalization.CultureInfo.InvariantCulture) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            fltrstr = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Having" Then
            fltrstr = " t1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then
            fltrstr = " v4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then
            ' The "Tracking ID" filter maps to the NepaliDate column, which matches the Tracking
            ' ID column filled from NepaliDate further down.
            fltrstr = " NepaliDate  = '" & fltrvalue & "'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            fltrstr = " dated <> #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Not Having" Then
            fltrstr = " refno <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            fltrstr = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then
            fltrstr = " partyname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            fltrstr = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            fltrstr = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            fltrstr = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            fltrstr = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            fltrstr = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            fltrstr = " pendingqty <> " & Val(fltrvalue).ToString(Globalization.CultureInfo.InvariantCulture) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            fltrstr = " duedate <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Not Having" Then
            fltrstr = " t1  <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then
            fltrstr = " v4  <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then
            fltrstr = " NepaliDate  <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then
            fltrstr = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Starting" Then
            fltrstr = " refno like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then
            fltrstr = " itemname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then
            fltrstr = " partyname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then
            fltrstr = " para1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then
            fltrstr = " para2 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then
            fltrstr = " para3 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then
            fltrstr = " para4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then
            fltrstr = " para5 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then
            ' Pending quantity is numeric, so "Starting" and "Containing" both fall back to exact
            ' equality on the Val result.
            fltrstr = " pendingqty = " & Val(fltrvalue).ToString(Globalization.CultureInfo.InvariantCulture) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then
            fltrstr = " duedate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Starting" Then
            fltrstr = " t1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then
            fltrstr = " v4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then
            fltrstr = " NepaliDate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then
            ' "Containing" on Date is also exact equality, for the same reason as "Starting".
            fltrstr = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Containing" Then
            ' Containing wraps the value in % on both sides, so "12" matches refno values "A12",
            ' "120" and "312B".
            fltrstr = " refno like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then
            fltrstr = " itemname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then
            fltrstr = " partyname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then
            fltrstr = " para1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then
            fltrstr = " para2 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then
            fltrstr = " para3 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then
            fltrstr = " para4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then
            fltrstr = " para5 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then
            fltrstr = " pendingqty = " & Val(fltrvalue).ToString(Globalization.CultureInfo.InvariantCulture) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then
            fltrstr = " duedate like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Containing" Then
            fltrstr = " t1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then
            fltrstr = " v4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then
            fltrstr = " NepaliDate like '%" & fltrvalue & "%'"
        End If

        ' These five fixed columns must be added in the same order that datalist is filled at
        ' indices 0 to 4 inside the loop.
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Tracking ID", 150, HorizontalAlignment.Left)
        ' Parameter columns are added only when parameter details are enabled. Counts 1 to 4 add
        ' that many columns. The Else branch adds all five for any other count, including 0 or
        ' values above 5. The per-row block below uses the same branching, so both must change
        ' together.
        If ConfInventoryVij.ParameterDetails = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Left)
                MastList.Columns.Add("Para5", hsize5, HorizontalAlignment.Left)
            End If
        End If
        ' Pending quantity is right-aligned and always comes after any parameter columns. With
        ' three parameters it is column index 8 and Due Date is index 9.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)

        ' Twenty-one slots leave room for the largest layout, which uses 12 cells: 5 fixed, 5
        ' parameters, quantity and due date.
        Dim datalist(20) As String
        ' Check boxes let the user select several pending rows. Each checked item's Tag carries
        ' the keys for that row.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        n = 0
        'showing data in the listview
        rsMast = New ADODB.Recordset
        Try
        ' fltrstr is appended directly after "where", so a branch must have produced a clause for
        ' the query to be valid. If this call throws, Finally still runs on the recordset created
        ' above.
        rsMast = C_EQ.RunTmpSqlQueryReturn("select * from tempPendingRefDet where " & fltrstr & "", 1)

        ' An empty result skips the loop and leaves only the column headers.
        Do Until rsMast.EOF
            '**********************************************
            'if the data is invloving the parameters
            datalist(0) = ""
            ' Clearing slots 0 to 10 keeps values from the previous row out of cells this row does
            ' not overwrite.
            datalist(1) = ""
            datalist(2) = ""
            datalist(3) = ""
            datalist(4) = ""
            datalist(5) = ""
            datalist(6) = ""
            datalist(7) = ""
            datalist(8) = ""
            datalist(9) = ""
            datalist(10) = ""
            '*****************************
            n = 0
            ' Dates are shown as dd-MM-yyyy, the same format the Date filter expects, so a
            ' displayed date can be typed back as a filter value.
            datalist(n) = Format(rsMast.Fields("dated").Value, "dd-MM-yyyy")
            n = n + 1
            datalist(n) = rsMast.Fields("refno").Value
            n = n + 1
            datalist(n) = rsMast.Fields("partyname").Value
            n = n + 1
            datalist(n) = rsMast.Fields("itemname").Value
            n = n + 1
            datalist(n) = rsMast.Fields("NepaliDate").Value
            n = n + 1

            ' This branching must match the header branching above. An extra or missing cell here
            ' would shift Pen. Qty. and Due Date under the wrong headers.
            If ConfInventoryVij.ParameterDetails = True Then
                If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    ' A DBNull parameter is not passed to the name lookup. The cell is left blank,
                    ' but n still advances so the columns stay aligned.
                    If IsDBNull(rsMast.Fields("para1").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para1").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If IsDBNull(rsMast.Fields("para1").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para1").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para2").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para2").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If IsDBNull(rsMast.Fields("para1").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para1").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para2").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para2").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para3").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para3").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If IsDBNull(rsMast.Fields("para1").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para1").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para2").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para2").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para3").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para3").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para4").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para4").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                Else
                    ' The Else case reads para1 to para5 for any count other than 1 to 4, which
                    ' mirrors the five headers added for that case.
                    If IsDBNull(rsMast.Fields("para1").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para1").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para2").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para2").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para3").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para3").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para4").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para4").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                    If IsDBNull(rsMast.Fields("para5").Value) = False Then
                        datalist(n) = C_MS.MasterParameterCode2Name(rsMast.Fields("para5").Value)
                        n = n + 1
                    Else
                        datalist(n) = ""
                        n = n + 1
                    End If
                End If
            End If
            ' For this voucher and record type pair, a v6 value other than 1 wraps the quantity in
            ' parentheses. For example, a pendingqty of -4 with v6 = 0 is shown as "(" plus the
            ' formatted 4 plus ")". In every branch a negative quantity is shown as its absolute
            ' value.
            If tempvchtype = 8 And temprectype = 41 Then
                If rsMast.Fields("v6").Value = 1 Then
                    If rsMast.Fields("pendingqty").Value < 0 Then
                        datalist(n) = KPCurrencyFormat(rsMast.Fields("pendingqty").Value * -1, 2)
                        n = n + 1
                    Else
                        datalist(n) = KPCurrencyFormat(rsMast.Fields("pendingqty").Value, 2)
                        n = n + 1
                    End If
                Else
                    If rsMast.Fields("pendingqty").Value < 0 Then
                        datalist(n) = "(" & KPCurrencyFormat(rsMast.Fields("pendingqty").Value * -1, 2) & ")"
                        n = n + 1
                    Else
                        datalist(n) = "(" & KPCurrencyFormat(rsMast.Fields("pendingqty").Value, 2) & ")"
                        n = n + 1
                    End If
                End If
            Else
                ' For all other voucher and record types, the quantity is shown as its absolute
                ' value with 2 decimals and no parentheses.
                If rsMast.Fields("pendingqty").Value < 0 Then
                    datalist(n) = KPCurrencyFormat(rsMast.Fields("pendingqty").Value * -1, 2)
                    n = n + 1
                Else
                    datalist(n) = KPCurrencyFormat(rsMast.Fields("pendingqty").Value, 2)
                    n = n + 1
                End If
            End If

            ' Due Date is always the last cell written, so n ends at 10 with three parameters and
            ' at 12 with five.
            datalist(n) = Format(rsMast.Fields("duedate").Value, "dd-MM-yyyy")
            n = n + 1


            ' The ListViewItem is built from the whole datalist array. Its first element becomes
            ' the item text and the rest become subitems in order.
            litem = New ListViewItem(datalist)
            ' The Tag is "vchcode;refcode;itemsrno;srno;itemname;" with a trailing semicolon, and
            ' a null srno is written as 0. For vchcode 15, refcode 7, itemsrno 2, a null srno and
            ' item Bolt, the Tag is "15;7;2;0;Bolt;".
            If IsDBNull(rsMast.Fields("srno").Value) = True Then
                litem.Tag = rsMast.Fields("vchcode").Value & ";" & rsMast.Fields("refcode").Value & ";" _
                         & rsMast.Fields("itemsrno").Value & ";" & "0" & ";" & rsMast.Fields("itemname").Value _
                         & ";"
            Else
                litem.Tag = rsMast.Fields("vchcode").Value & ";" & rsMast.Fields("refcode").Value & ";" _
                        & rsMast.Fields("itemsrno").Value & ";" & rsMast.Fields("srno").Value & ";" & rsMast.Fields("itemname").Value _
                        & ";"
            End If

            MastList.Items.Add(litem)


            ' Without MoveNext, EOF never becomes true and the loop would repeat the same row
            ' forever.
            rsMast.MoveNext()
        Loop
        Finally
            ' ADO State is a bit mask, so the open bit is tested with And rather than equality.
            ' Close is called only on an open recordset, because closing a closed one raises an
            ' error. This also covers the case where the query call failed.
            If rsMast IsNot Nothing AndAlso (CInt(rsMast.State) And CInt(ObjectStateEnum.adStateOpen)) <> 0 Then rsMast.Close()
        End Try

    End Sub

End Class
