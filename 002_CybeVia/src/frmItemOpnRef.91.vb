' Load and Ok of the material-centre split of an item's opening stock (frmItemOpnRef, frmItemOpnRef2): columns centre,
' main, alternate and sub quantity, amount; Ok goes on once the centres' main quantity adds up to the item's.
Module ItemOpnRefGrid
    ''' <summary>
    ''' Prepares an opening-stock grid: five unsortable columns, 100 numbered rows, and the item and
    ''' stock labels.
    ''' </summary>
    Sub ItemOpnRefSetup(ByVal G As DataGridView, ByVal ItemName As String, ByVal MainQty As Double, ByVal MainAmount As Double, ByVal MainUnit As String, ByVal AltUnit As String, ByVal SubUnit As String, ByVal lblItem As Label, ByVal lblOpnStk As Label)
        ' The quantity headers carry the unit names, for example "Qty. (Kg)" for a main unit of
        ' Kg.
        Dim Names() As String = {"Material Centre", "Qty. (" & MainUnit & ")", "Qty. (" & AltUnit & ")", "Qty. (" & SubUnit & ")", "Amount"}
        G.ColumnCount = 5
        For k As Integer = 0 To 4
            G.Columns(k).Name = Names(k)
            G.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
            If k > 0 Then G.Columns(k).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        ' The alternate and sub columns are hidden when their unit is blank or only spaces.
        G.Columns(2).Visible = Len(Trim(AltUnit)) > 0
        G.Columns(3).Visible = Len(Trim(SubUnit)) > 0
        ' The grid's 100 rows cap how many centres can be entered.
        G.RowCount = 100
        For Each Row As DataGridViewRow In G.Rows
            ' Row headers count from 1.
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
        lblItem.Text = "Item : " & ItemName
        lblOpnStk.Text = "Opening Stock : " & KPQuantityFormat(MainQty, ConfInventoryVij.QtyDecimal) & " " & MainUnit & "   Amount : " & KPCurrencyFormat(MainAmount, 2)
    End Sub

    ' False, after the message, while the grid's main quantity differs from the item's.
    Function ItemOpnRefBalanced(ByVal Owner As Form, ByVal G As DataGridView, ByVal MainQty As Double) As Boolean
        ' Both sides are formatted to the quantity decimals before comparing, so totals that agree
        ' to that precision count as equal. Column 1 is the main-quantity column.
        Dim Item As Double = KPCurrencyFormat(MainQty, ConfInventoryVij.QtyDecimal)
        Dim Ref As Double = KPCurrencyFormat(GridColumnTotal(G, 1), ConfInventoryVij.QtyDecimal)
        If Item = Ref Then Return True
        ' YesNoClick 0 reports to the caller that the entry was not accepted.
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. " & vbNewLine & "Item Qty. : " & Item & vbNewLine & "Ref. Qty. : " & Ref
        frmMsgOk.ShowDialog(Owner)
        frmMsgOk.Dispose()
        Return False
    End Function
End Module

Partial Class frmItemOpnRef
    ' The centres come from udtItemMCRef (up to the first entry without one) and go back there.
    Private Sub frmItemOpnRef_Load(ByVal sender As Object, ByVal e As EventArgs)
        ItemOpnRefSetup(KpGridV1.Grid, ItemName, MainQty, MainAmount, MainUnit, AltUnit, SubUnit, lblItem, lblOpnStk)
        ' The loop is bounded by both the array and the grid, and the first entry with no centre
        ' ends it.
        For i As Integer = 0 To Math.Min(UBound(udtItemMCRef), KpGridV1.Grid.RowCount - 1)
            If udtItemMCRef(i).MC = 0 Then Exit For
            With KpGridV1.Grid.Rows(i)
                .Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(udtItemMCRef(i).MC)
                .Cells(GrdTag_MainQty).Value = KPCurrencyFormat(udtItemMCRef(i).MainQty, ConfInventoryVij.QtyDecimal)
                .Cells(GrdTag_AltQty).Value = KPCurrencyFormat(udtItemMCRef(i).AltQty, ConfInventoryVij.AltQtyDecimal)
                .Cells(GrdTag_SubQty).Value = KPCurrencyFormat(udtItemMCRef(i).SubQty, ConfInventoryVij.SubUnitDecimal)
                .Cells(GrdTag_Amount).Value = KPCurrencyFormat(udtItemMCRef(i).Amt, 2)
            End With
        Next
        RecalculateGrid()
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(0).Cells(GrdTag_MC)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' An unbalanced grid keeps the form open and writes nothing back.
        If Not ItemOpnRefBalanced(Me, KpGridV1.Grid, MainQty) Then Exit Sub
        ' ReDim without Preserve clears every earlier entry, so centres removed from the grid do
        ' not survive.
        ReDim udtItemMCRef(100)
        For i As Integer = 0 To Math.Min(100, KpGridV1.Grid.RowCount - 1)
            With KpGridV1.Grid.Rows(i)
                ' Rows after the first row with no centre are not saved.
                If Len(.Cells(GrdTag_MC).Value & "") = 0 Then Exit For
                udtItemMCRef(i).SrNo = i + 1
                ' The centre name is turned back into its code.
                udtItemMCRef(i).MC = C_MS.MasterName2Code(.Cells(GrdTag_MC).Value, 11, 0)
                ' Thousands separators are removed before Val, because Val stops at a comma. For
                ' example, "1,250.50" gives 1250.5 instead of 1.
                udtItemMCRef(i).MainQty = Val(Replace(.Cells(GrdTag_MainQty).Value & "", ",", ""))
                udtItemMCRef(i).AltQty = Val(Replace(.Cells(GrdTag_AltQty).Value & "", ",", ""))
                udtItemMCRef(i).SubQty = Val(Replace(.Cells(GrdTag_SubQty).Value & "", ",", ""))
                udtItemMCRef(i).Amt = Val(Replace(.Cells(GrdTag_Amount).Value & "", ",", ""))
                ' A centre uses bins only when bins are enabled both in the configuration and on
                ' that centre.
                udtItemMCRef(i).EnableBin = ConfInventoryVij.EnableBin And LoadMCMaster(udtItemMCRef(i).MC).EnableBin
            End With
        Next
        ' The caller reads these totals together with YesNoClick = 1 after the form closes.
        tmpItemMainQty = GridColumnTotal(KpGridV1.Grid, GrdTag_MainQty)
        tmpItemAltQty = GridColumnTotal(KpGridV1.Grid, GrdTag_AltQty)
        tmpItemSubQty = GridColumnTotal(KpGridV1.Grid, GrdTag_SubQty)
        tmpItemAmount = GridColumnTotal(KpGridV1.Grid, GrdTag_Amount)
        YesNoClick = 1
        Me.Close()
    End Sub
End Class

Partial Class frmItemOpnRef2
    ' The centres come from the working table MasterMCItem (LoadGridBinModify) and go back there (InsertGridMCChanges).
    Private Sub frmItemOpnRef2_Load(ByVal sender As Object, ByVal e As EventArgs)
        ItemOpnRefSetup(KpGridW1.Grid, ItemName, MainQty, MainAmount, MainUnit, AltUnit, SubUnit, lblItem, lblOpnStk)
        ' Reloads the centre rows from the working table into the grid.
        LoadGridBinModify(0)
        RecalculateGrid()
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_MC)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not ItemOpnRefBalanced(Me, KpGridW1.Grid, MainQty) Then Exit Sub
        ' Writes the grid back to the working table only once the quantities balance.
        InsertGridMCChanges()
        tmpItemMainQty = GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty)
        tmpItemAltQty = GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty)
        tmpItemSubQty = GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty)
        tmpItemAmount = GridColumnTotal(KpGridW1.Grid, GrdTag_Amount)
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
