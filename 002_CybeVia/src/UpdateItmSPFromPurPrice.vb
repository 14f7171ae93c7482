' Shows the items on one voucher whose item group has sale-price calculation enabled, with each
' item's group, MRP, current sale price and purchase list price in a nine-column grid. Load fills
' three option lists, builds the columns, then reads the voucher's tran2 rows with TranType 1 into
' grid rows. ModvchCode must be set before the form loads because the query is built from it. The
' title label's three mouse handlers share drag, mousex and mousey to move the window. The save
' button, F2, Escape, the close label and Button1 all close the form.
Imports GALRAZO

Public Class UpdateItmSPFromPurPrice
    Public FormID As String

    ''' <summary>
    ''' MouseDown sets drag, MouseMove reads it and MouseUp clears it. mousex and mousey hold the
    ''' cursor's offset from the form's top-left corner, so the form keeps the same grab point while
    ''' it moves.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub UpdateItmSPFromPurPrice_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' F2 passes its KeyEventArgs on as the EventArgs argument, which is accepted because
        ' KeyEventArgs derives from EventArgs.
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Grid column indexes 0 to 8. They must stay distinct and below tmpGrdIndex, so adding a
    ''' column means adding a tag and raising that count.
    ''' </summary>
    Private GrdTag_ItemName As Integer = 0
    Private GrdTag_ItemGrp As Integer = 1
    Private GrdTag_MRP As Integer = 2
    Private GrdTag_PurListPrice As Integer = 3
    Private GrdTag_EffPurPrice As Integer = 4
    Private GrdTag_IncreaseBy As Integer = 5
    Private GrdTag_Blank As Integer = 6
    Private GrdTag_SalePriceToUpdate As Integer = 7
    Private GrdTag_CurrSalePrice As Integer = 8

    ''' <summary>
    ''' Column count, one past the highest GrdTag index.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 9

    Private Sub UpdateItmSPFromPurPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each dropdown control gets its options, and both its list and its text box start on the
        ' first option so they agree.
        txtPuchPrice.ListBox1.Items.Add("List Price")
        txtPuchPrice.ListBox1.Items.Add("Discounted Price")
        txtPuchPrice.ListBox1.Items.Add("Effective Price")
        txtPuchPrice.ListBox1.Items.Add("All Include Price")
        txtPuchPrice.ListBox1.Text = "List Price"
        txtPuchPrice.TextBox1.Text = "List Price"

        txtSaleFromPurchPrice.ListBox1.Items.Add("Add Percentage")
        txtSaleFromPurchPrice.ListBox1.Items.Add("Inclusive")
        txtSaleFromPurchPrice.ListBox1.Items.Add("Add Absolute Amt")
        txtSaleFromPurchPrice.ListBox1.Text = "Add Percentage"
        txtSaleFromPurchPrice.TextBox1.Text = "Add Percentage"

        txtSpecRoundOff.ListBox1.Items.Add("Automatic")
        txtSpecRoundOff.ListBox1.Items.Add("Always Upper")
        txtSpecRoundOff.ListBox1.Items.Add("Always Lower")
        txtSpecRoundOff.ListBox1.Text = "Automatic"
        txtSpecRoundOff.TextBox1.Text = "Automatic"

        Dim fontsize As New Single
        Dim fontstyles As String

        fontsize = 8
        fontstyles = "BOLD"

        KpGridW1.Grid.Font = New Font("Tahoma", fontsize, FontStyle.Bold)

        ' ColumnCount has to be set before the Columns(...) lookups below, or those indexes would
        ' be out of range.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Name = "Item Group"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_PurListPrice).Name = "Purchase List Price"
        KpGridW1.Grid.Columns(GrdTag_EffPurPrice).Name = "Effective Purchase Price"
        KpGridW1.Grid.Columns(GrdTag_IncreaseBy).Name = "Increase By"
        KpGridW1.Grid.Columns(GrdTag_Blank).Name = ""
        KpGridW1.Grid.Columns(GrdTag_SalePriceToUpdate).Name = "Sale Price To Be Updated"
        KpGridW1.Grid.Columns(GrdTag_CurrSalePrice).Name = "Current Sale Price"


        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_PurListPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_EffPurPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_IncreaseBy).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Blank).Width = 50
        KpGridW1.Grid.Columns(GrdTag_SalePriceToUpdate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_CurrSalePrice).Width = 100

        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_PurListPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_EffPurPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_IncreaseBy).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Blank).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_SalePriceToUpdate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CurrSalePrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Rows are made here. The loading loop fills them from index 0 and adds more when
        ' there are over 100 qualifying items.
        KpGridW1.Grid.RowCount = 100

        Dim tmpRecordSet As ADODB.Recordset

        Dim TmpRowIndex As Integer
        Dim tmpGrdRow As DataGridViewRow
        ' Numbers the header cells 1 to 100 for the rows made up front. Rows added later are
        ' numbered one at a time inside the loop.
        For Each tmpGrdRow In KpGridW1.Grid.Rows
            tmpGrdRow.HeaderCell.Value = String.Format("{0}", tmpGrdRow.Index + 1)
        Next

        tmpRecordSet = New ADODB.Recordset
        ' ModvchCode is joined straight into the SQL text, so it must be assigned before Load
        ' runs.
        tmpRecordSet = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT * FROM tran2 where Vchcode = " & ModvchCode & " and TranType = 1 ", 1)

        TmpRowIndex = 0
        While tmpRecordSet.EOF = False

            Dim TmpItemFlag As NewMasterService.udtMasterItem
            Dim TmpItmGrp As MasterStuctures.udtMasterItemGrp

            ' The item record is loaded for every tran2 row. Only its PurPriceAppON and price
            ' fields are used below.
            TmpItemFlag = NewMasterService.LoadItemInfo_Vch(CLng(tmpRecordSet.Fields("Mastercode1").Value), "", False, 0, 9, Nothing, _
                                            0, False, 0, False, False, 201, "", "", "", 1)

            ' The item's group is found through its parent group code. Rows in a group with
            ' EnableSPCalConfig False jump to CntnueNext2 without using a grid row, so TmpRowIndex
            ' counts only the items that are shown.
            TmpItmGrp = MasterStuctures.LoadItemGrpMaster(GlobalConstant.C_MS.MasterCode2ParGrpCode(tmpRecordSet.Fields("Mastercode1").Value))

            If TmpItmGrp.EnableSPCalConfig = False Then GoTo CntnueNext2

            ' Grows the grid one row at a time past the first 100. For example, the 101st item at
            ' index 100 sets RowCount to 101 and gives that row the header "101".
            If TmpRowIndex >= KpGridW1.Grid.RowCount Then
                KpGridW1.Grid.RowCount = TmpRowIndex + 1
                KpGridW1.Grid.Rows(TmpRowIndex).HeaderCell.Value = String.Format("{0}", TmpRowIndex + 1)
            End If

            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_ItemName).Value = GlobalConstant.C_MS.MasterCode2Name(tmpRecordSet.Fields("Mastercode1").Value)
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_ItemGrp).Value = TmpItmGrp.Name

            ' PurPriceAppON picks the price set: 0 uses the main prices, 1 the alternate prices
            ' and 2 the sub prices. Any other value leaves the MRP and current sale price cells
            ' empty.
            If TmpItemFlag.PurPriceAppON = 0 Then
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_CurrSalePrice).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.MainSalePrice, 2)
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.MainMRPPrice, 2)
            ElseIf TmpItemFlag.PurPriceAppON = 1 Then
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_CurrSalePrice).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.AltSalePrice, 2)
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.AltMRPPrice, 2)
            ElseIf TmpItemFlag.PurPriceAppON = 2 Then
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.SubMRPPrice, 2)
                KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_CurrSalePrice).Value = GlobalConstant.KPCurrencyFormat(TmpItemFlag.SubSalePrice, 2)
            End If

            ' Field v2 fills both the purchase list price and the sale price to be updated, so the
            ' new sale price starts equal to the purchase list price. The effective price,
            ' increase and blank columns start at "0.00".
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_PurListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpRecordSet.Fields("v2").Value, 2)
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_EffPurPrice).Value = "0.00"
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_IncreaseBy).Value = "0.00"
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_Blank).Value = "0.00"
            KpGridW1.Grid.Rows(TmpRowIndex).Cells(GrdTag_SalePriceToUpdate).Value = GlobalConstant.KPCurrencyFormat(tmpRecordSet.Fields("v2").Value, 2)

            TmpRowIndex = TmpRowIndex + 1

' MoveNext sits after the label, so skipped records still advance the recordset and the loop
' reaches EOF.
CntnueNext2:
            tmpRecordSet.MoveNext()
        End While
        ' Pre-made rows that no item filled stay blank. With 3 shown items, rows 4 to 100 stay
        ' empty.
        tmpRecordSet.Close()


    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' For example, with the cursor at X 500 and Left at 420, mousex is 80. Moving the cursor
        ' to X 600 then sets Left to 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Voucher code for the Load query. The caller sets it before the form is shown.
    ''' </summary>
    Public ModvchCode As Long

End Class
