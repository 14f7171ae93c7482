' Lets the user move the form by dragging its title label, and fills the adjustment grid from
' saved tracking rows. The three mouse handlers share the drag flag and the mousex/mousey offsets,
' so MouseDown must run before MouseMove has any effect. LoadGridBinModify reads the rows for the
' current FormID and item in SrNo order, writes one grid row per record, then calls
' RecalculateGrid.
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's corner. For example, with the cursor at X 500
        ' and Left at 400, mousex is 100, so moving the cursor to 650 sets Left to 550.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

#Region "Load Grid"
    Private Sub LoadGridBinModify()
        Dim a As Integer
        Dim Rs As New ADODB.Recordset
        Dim Qry As String
        ' A RectypeID of 59 limits the rows to method 2; every other type loads all rows for the
        ' item.
        If RectypeID = 59 Then
            ' Quotes in FormID are doubled to keep the SQL literal intact, while ItemMasterCode
            ' goes in unquoted as a number.
            Qry = "SELECT *  FROM TrackFinishGoods2 where FormID = '" & Replace(FormID, "'", "''") & "' and  ItemCode =  " & ItemMasterCode & " and method = 2 order by SrNo "
        Else
            Qry = "SELECT *  FROM TrackFinishGoods2 where FormID = '" & Replace(FormID, "'", "''") & "' and  ItemCode =  " & ItemMasterCode & "   order by SrNo "
        End If
        a = 0
        Rs = C_EQ.RunTmpSqlQueryExecute(Qry, 1)
        Do While Not Rs.EOF
            ' Record n fills grid row n, starting at row 0, so the grid must already hold at least
            ' as many rows as the query returns.
            KpGridW1.Grid.Rows(a).Cells(GrdTag_RefCode).Value = Rs.Fields("RefCode").Value
            KpGridW1.Grid.Rows(a).Cells(GrdTag_ItemSrno).Value = Rs.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(a).Cells(GrdTag_RefNo).Value = Rs.Fields("JobId").Value
            KpGridW1.Grid.Rows(a).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Rs.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Rs.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Rs.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
            ' Stored parameter codes are shown as names through C_MS.
            KpGridW1.Grid.Rows(a).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Par1").Value)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Par2").Value)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Par3").Value)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Par4").Value)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Par5").Value)
            KpGridW1.Grid.Rows(a).Cells(GrdTag_DueDate).Value = Format(Rs.Fields("DueDated").Value, "dd-MM-yyyy")

            a = a + 1
            Rs.MoveNext()
        Loop
        Rs.Close()
        ' Runs once, after every record has been written to the grid.
        RecalculateGrid()
    End Sub
#End Region


End Class
