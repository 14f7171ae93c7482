' Shows the saved item reference lines (quantities, parameters, amounts, due dates, bins) for one
' form and item in an editable grid, and lets the borderless window be dragged by its title label.
' The three title-label mouse handlers share the drag flag and the mousex/mousey offsets:
' MouseDown sets them, MouseMove uses them and MouseUp clears the flag. BlankGrid resets the grid
' to a fixed set of numbered empty rows. LoadGridBinModify then picks a query from the record and
' voucher type, writes each returned record into the grid row with the same index, and ends by
' calling RecalculateGrid.
Imports ADODB
Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores where the cursor sits inside the form, so the form can keep that offset while it
        ' moves; e.g. form Left 100 and cursor X 130 give mousex 30.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Keeps the stored offset, so with mousex 30 a cursor at X 200 puts the form's Left at
            ' 170 and the form does not jump under the pointer.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag stops MouseMove from moving the form until the next MouseDown.
        drag = False
    End Sub

    Private Sub BlankGrid()

        Dim gr As Windows.Forms.DataGridViewRow
        ' Setting the count to zero first drops every existing row, so no old cell values survive
        ' into the 999 new empty rows.
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999
        For Each gr In KpGridW1.Grid.Rows
            ' Row headers show 1-based numbers, so the row at Index 0 is labelled "1".
            gr.HeaderCell.Value = String.Format("{0}", gr.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Fills grid rows by position from row 0, so the grid must already hold at least as many rows
    ''' as the query returns; BlankGrid provides 999.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim k As Integer
        Dim RSMst As ADODB.Recordset
        Dim MySQL As String
        Dim MyStr As String
        RSMst = New ADODB.Recordset

        ' The first matching condition wins, and the RecTypeID test comes before any Vchtype test.
        ' Every query selects Method 1 lines for this FormID, item and RecType in SrNo order, and
        ' single quotes in FormID are doubled.
        If RecTypeID = 1 Or RecTypeID = 2 Or RecTypeID = 16 Or RecTypeID = 17 Or RecTypeID = 3 Or RecTypeID = 5 Or RecTypeID = 18 Or RecTypeID = 21 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 12 Or Vchtype = 13 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 And MIRecType = 16 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 4 And MIRecType = 17 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf (Vchtype = 11 Or Vchtype = 4) And MIRecType <> 0 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 9 Or Vchtype = 2 Or Vchtype = 5 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 And MIRecType = 0 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 4 And MIRecType = 0 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 and vchtype = " & 11 & " order by SrNo "
        ElseIf Vchtype = 4 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 and vchtype = " & 4 & " order by SrNo "
        ElseIf Vchtype = 32 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 31 Then
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 8 Then
            ' For Vchtype 8, only lines whose ItemSrNo is below 1000 are loaded.
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 and ItemSrNo < 1000 order by SrNo "
        Else
            MySQL = "SELECT *  FROM VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = 1 order by SrNo "
        End If


        ' k is both the count of records read and the index of the grid row being written.
        k = 0
        RSMst = C_EQ.RunTmpSqlQueryExecute(MySQL, 1)
        Try
        Do While Not RSMst.EOF
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefCode).Value = RSMst.Fields("RefCode").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = RSMst.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefNo).Value = RSMst.Fields("RefNo").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ParaSrno).Value = RSMst.Fields("ParaItemSrno").Value
            ' Each quantity is shown with its own configured number of decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(RSMst.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(RSMst.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(RSMst.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            ' The five parameter codes are shown as names, which ParamAll below also joins.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RSMst.Fields("Para1").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RSMst.Fields("Para2").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RSMst.Fields("Para3").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RSMst.Fields("Para4").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RSMst.Fields("Para5").Value)

            ' Price is derived as Amount divided by the shown MainQty, rounded to 2 places; e.g.
            ' Amount 250 and MainQty 10.00 give 25.00. A zero quantity gives 0.00 instead of
            ' dividing by zero.
            If CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Price).Value = KPCurrencyFormat(RSMst.Fields("Amount").Value / KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
            End If
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RSMst.Fields("Amount").Value, 2)
            ' The due date goes through SetDate_2_RomanNepali before it is shown.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(RSMst.Fields("DueDate").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemCode).Value = RSMst.Fields("ItemCode").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(RSMst.Fields("ItemCode").Value)
            MyStr = ""
            ' Joins the five parameter names with " ; ". Empty names still keep their separators,
            ' so every row has the same five slots.
            MyStr = KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value
            MyStr = MyStr & " ; " & KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value
            MyStr = MyStr & " ; " & KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value
            MyStr = MyStr & " ; " & KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value
            MyStr = MyStr & " ; " & KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ParamAll).Value = MyStr

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MCCode).Value = RSMst.Fields("MCCode").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BinCode).Value = RSMst.Fields("BinCode").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TrackID).Value = RSMst.Fields("t4").Value
            ' A null MarkupPrice is shown as 0.00 job charges rather than passed on to the
            ' formatter.
            If Not IsDBNull(RSMst.Fields("MarkupPrice").Value) Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_JobCharges).Value = KPCurrencyFormat(RSMst.Fields("MarkupPrice").Value, 2)
            Else
                KpGridW1.Grid.Rows(k).Cells(GrdTag_JobCharges).Value = KPCurrencyFormat(0, 2)
            End If
            k = k + 1
            RSMst.MoveNext()
        Loop
        Finally
        ' The recordset is closed even if a row write throws. In that case the exception still
        ' propagates, so RecalculateGrid is not reached.
        If RSMst IsNot Nothing Then RSMst.Close()
        End Try
        ' Runs once, after every record has been written, so any totals it works out see the
        ' complete grid.
        RecalculateGrid()
    End Sub

End Class
