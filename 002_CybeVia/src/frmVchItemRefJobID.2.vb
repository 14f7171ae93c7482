' Lets the window be dragged by its title label, and fills the item reference grid from the
' VchItemRef table for the current item. The three mouse handlers share the drag flag and the
' cursor offsets. MouseDown records them, MouseMove applies them while the flag is set, and
' MouseUp clears the flag. LoadGridBinModify chooses a RecType filter from Vchtype and MIRecType
' and writes one existing grid row per record in SrNo order. It then calls RecalculateGrid so
' anything derived from the grid reflects the loaded values.
Imports GALRAZO

Partial Public Class frmVchItemRefJobID
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Store the cursor's offset from the form's top-left corner. For example, with the cursor
        ' at X 300 and the form's Left at 250, mousex becomes 50.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Keep that offset while dragging. Moving the cursor to X 400 sets Left to 400 - 50 =
            ' 350, so the form follows the cursor without jumping.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub LoadGridBinModify()
        Dim xSql As String
        Dim rsTmp As New ADODB.Recordset
        Dim i As Integer

        ' The order of these branches matters. Vchtype 11 with MIRecType 16, and Vchtype 4 with
        ' MIRecType 17, must be tested before the general non-zero MIRecType branch, which would
        ' otherwise send them to RecType 3. For example, Vchtype 4 with MIRecType 5 gives RecType
        ' 3, while Vchtype 4 with MIRecType 0 gives RecType 7.
        If Vchtype = 26 Or Vchtype = 27 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 5 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 12 Or Vchtype = 13 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 4 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 And MIRecType = 16 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 16 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 4 And MIRecType = 17 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 17 & " and Method = 1 order by SrNo "
        ElseIf (Vchtype = 11 Or Vchtype = 4) And (Not MIRecType = 0) Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 3 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 9 Or Vchtype = 2 Or Vchtype = 5 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 1 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 And MIRecType = 0 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 6 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 4 And MIRecType = 0 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 7 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 11 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 0 & " and Method = 1 and vchtype = " & 11 & " order by SrNo "
        ElseIf Vchtype = 4 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 0 & " and Method = 1 and vchtype = " & 4 & " order by SrNo "
        ElseIf Vchtype = 32 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 15 & " and Method = 1 order by SrNo "
        ElseIf Vchtype = 31 Then
            xSql = "SELECT *  FROM VchItemRef where ItemCode =  " & ItemMasterCode & " and RecType = " & 10 & " and Method = 1 order by SrNo "
        End If

        ' i is the grid row index and advances in step with the records, which arrive ordered by
        ' SrNo.
        i = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(xSql, 1)
        ' The Finally block closes the recordset even if a cell assignment throws partway through
        ' the loop.
        Try
        While Not rsTmp.EOF
            ' Rows(i) is written to, not added, so the grid must already hold at least as many
            ' rows as there are records.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = rsTmp.Fields("RefCode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = rsTmp.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = rsTmp.Fields("RefNo").Value
            ' The sign of MainQty alone decides whether all three quantities are negated for
            ' display. For example, MainQty -5 with AltQty -2 shows 5 and 2.
            If rsTmp.Fields("MainQty").Value < 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((rsTmp.Fields("MainQty").Value * -1), 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((rsTmp.Fields("AltQty").Value * -1), 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((rsTmp.Fields("SubQty").Value * -1), 2)
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(rsTmp.Fields("MainQty").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(rsTmp.Fields("AltQty").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(rsTmp.Fields("SubQty").Value, 2)
            End If
            ' The record stores parameter codes, and each one is converted to its name before it
            ' is shown.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para1").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para4").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para5").Value)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(rsTmp.Fields("Amount").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(rsTmp.Fields("DueDate").Value, "dd-MM-yyyy")

            i = i + 1
            rsTmp.MoveNext()
        End While
        Finally
        If rsTmp IsNot Nothing Then rsTmp.Close()
        End Try

        ' Recalculate only after every row is filled, so the calculation sees the complete set of
        ' loaded values.
        RecalculateGrid()
    End Sub

End Class
