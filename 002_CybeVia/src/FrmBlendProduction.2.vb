Partial Public Class FrmBlendProduction
    ' Blend production (stock journal, voucher type 8): the substrate's blend recipe (BlendMaster, as the blend
    ' master form keeps it) fills the grid, and each line's weight in grams follows its concentration: % of the
    ' weight it is taken on, or GPL (grams per litre) of that weight's liquor (weight x M.L.R.). The weight is
    ' the lot size, or one of the two blend parts (Ration 1 / Ration 2: lot size x blend %).
    Private Sub FrmBlendProduction_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        FormID = FormUniqueID()
        InventryVchtype = 8
        txtGPLPer.ListBox1.Items.Clear()
        txtGPLPer.ListBox1.Items.AddRange(New Object() {"%", "GPL"})
        txtWT.ListBox1.Items.Clear()
        txtWT.ListBox1.Items.AddRange(New Object() {"None", "Ration 1", "Ration 2"})
        SetGrid()
        If ModVchCode > 0 Then
            LoadVoucher(ModVchCode)
        Else
            LoadVchSetting()
            txtBlend1.TextBox1.Text = "100"
        End If
    End Sub

    ' The grid's ten columns (GrdTag indexes), 100 empty lines.
    Private Sub SetGrid()
        Dim Heads() As String = {"Process", "Item Name", "Type", "% / GPL", "WT", "Concentration", "Wt. (Gram)", "Price / Kg", "Percentage", "Calc. Wt. (Kg)"}
        Dim Widths() As Integer = {160, 200, 120, 70, 80, 100, 100, 90, 90, 100}
        KpGridW1.Grid.Rows.Clear()
        KpGridW1.Grid.ColumnCount = GrdTagConsumed_ColCount
        For I As Integer = 0 To GrdTagConsumed_ColCount - 1
            KpGridW1.Grid.Columns(I).HeaderText = Heads(I)
            KpGridW1.Grid.Columns(I).Width = Widths(I)
            KpGridW1.Grid.Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
            KpGridW1.Grid.Columns(I).DefaultCellStyle.Alignment = IIf(I >= GrdTagConcentration, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
        Next
        KpGridW1.Grid.RowCount = 100
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = CStr(Row.Index + 1)
        Next
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        Label9.Text = "0.00"
        Label3.Text = "0.00"
    End Sub

    ' A new voucher: the next voucher number of type 8 and today's date.
    Private Sub LoadVchSetting()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Max(AutoVchNo) As M From Tran1 Where VchType = ?", 1, 8)
        AutoVchNo = If(Rs.EOF, 0, Val(Rs.Fields("M").Value & "")) + 1
        txtVchNo.TextBox1.Text = CStr(AutoVchNo)
        txtDate.TextDateBefore = Today
        VchCode = 0
        SelectedBomCode = 0
    End Sub

    ' A saved voucher: its Tran1 header, its other fields (VchOtherInfo OP1-OP18 in cmdSave's TmpStr order)
    ' and its consumed lines (Tran2 rows SrNo 1001 up, T1-T10 = grid columns).
    Private Sub LoadVoucher(ByVal Code As Long)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From Tran1 Where VchCode = ?", 1, Code)
        If Rs.EOF Then Exit Sub
        VchCode = Code
        AutoVchNo = Val(Rs.Fields("AutoVchNo").Value & "")
        txtVchNo.TextBox1.Text = Rs.Fields("VchNo").Value & ""
        If IsDate(Rs.Fields("Dated").Value) Then txtDate.TextDateBefore = CDate(Rs.Fields("Dated").Value)
        Dim Boxes() As Object = {txtJobCardNo, txtMLR, KpText2, KpListBox1, txtLotSize, KpText10, txtBlend1, txtBlend2, txtWt1, txtWt2, KpListBox3, KpText4, KpText8, KpText6, txtTotal, KpText5, txtGridMachine, txtProcessName}
        Rs = GlobalConstant.KP_Query("Select * From VchOtherInfo Where VchCode = ?", 1, Code)
        If Not Rs.EOF Then
            For I As Integer = 0 To UBound(Boxes)
                Boxes(I).TextControl = Rs.Fields("OP" & (I + 1)).Value & ""
            Next
        End If
        Rs = GlobalConstant.KP_Query("Select * From Tran2 Where VchCode = ? And SrNo > 1000 Order By SrNo", 1, Code)
        Dim R As Integer = 0
        While Not Rs.EOF And R < KpGridW1.Grid.RowCount
            For C As Integer = 0 To GrdTagConsumed_ColCount - 1
                KpGridW1.Grid.Rows(R).Cells(C).Value = Rs.Fields("T" & (C + 1)).Value & ""
            Next
            R += 1
            Rs.MoveNext()
        End While
        ShowTotals()
    End Sub

    ' The recipe of blend BomCode: its two blend parts and one grid line per recipe line.
    Private Sub LoadBomMaster(ByVal BomCode As Long)
        SelectedBomCode = BomCode
        If BomCode = 0 Then Exit Sub
        SetGrid()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From BlendMaster Where Type = 0 And Code = ?", 1, BomCode)
        If Not Rs.EOF Then
            txtBlend1.TextBox1.Text = KPCurrencyFormat(Val(Rs.Fields("V1").Value & ""), 2)
            txtBlend2.TextBox1.Text = KPCurrencyFormat(Val(Rs.Fields("V2").Value & ""), 2)
        End If
        Rs = GlobalConstant.KP_Query("Select * From BlendMaster Where Type = 1 And Code = ? Order By V3", 1, BomCode)
        Dim R As Integer = 0
        While Not Rs.EOF And R < KpGridW1.Grid.RowCount
            Dim Row As DataGridViewRow = KpGridW1.Grid.Rows(R)
            Row.Cells(GrdTagProcessName).Value = GlobalConstant.C_MS.MasterCode2Name(Rs.Fields("V4").Value)
            Row.Cells(GrdTagItemName).Value = GlobalConstant.C_MS.MasterCode2Name(Rs.Fields("V5").Value)
            Row.Cells(GrdTagPtype).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(Val(Rs.Fields("V5").Value & "")))
            Row.Cells(GrdTagPercantageGPL).Value = IIf(Val(Rs.Fields("V7").Value & "") = 1, "GPL", "%")
            Row.Cells(GrdTagWT).Value = Choose(Val(Rs.Fields("V8").Value & "") + 1, "None", "Ration 1", "Ration 2")
            Row.Cells(GrdTagConcentration).Value = KPCurrencyFormat(Val(Rs.Fields("V6").Value & ""), ConfInventoryVij.QtyDecimal)
            CalcGridWeight(R)
            R += 1
            Rs.MoveNext()
        End While
    End Sub

    ' The blend's second part is what the first leaves of 100.
    Private Sub txtBlend1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim B1 As Double = Math.Min(Math.Max(Val(txtBlend1.TextBox1.Text), 0), 100)
        txtBlend2.TextBox1.Text = KPCurrencyFormat(100 - B1, 2)
        SetBlendQty()
    End Sub

    ' Lot size, M.L.R., number of packages and blend give the two blend weights, the total liquor, the
    ' package weight, and every line's weight again.
    Private Sub SetBlendQty()
        Dim Lot As Double = Val(txtLotSize.TextBox1.Text)
        txtWt1.TextBox1.Text = KPCurrencyFormat(Lot * Val(txtBlend1.TextBox1.Text) / 100, ConfInventoryVij.QtyDecimal)
        txtWt2.TextBox1.Text = KPCurrencyFormat(Lot * Val(txtBlend2.TextBox1.Text) / 100, ConfInventoryVij.QtyDecimal)
        txtTotal.TextBox1.Text = KPCurrencyFormat(Lot * Val(txtMLR.TextBox1.Text), ConfInventoryVij.QtyDecimal)
        If Val(KpText10.TextBox1.Text) > 0 Then KpText4.TextBox1.Text = KPCurrencyFormat(Lot / Val(KpText10.TextBox1.Text), ConfInventoryVij.QtyDecimal)
        For R As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(R).Cells(GrdTagItemName).Value = Nothing Then Exit For
            CalcGridWeight(R)
        Next
    End Sub

    ' Line R's weight in grams, its item's purchase price per kg (when not set), its share of the lot (%)
    ' and its weight in kg; then the totals.
    Private Sub CalcGridWeight(ByVal R As Integer)
        Dim Row As DataGridViewRow = KpGridW1.Grid.Rows(R)
        Dim BaseWt As Double = Val(txtLotSize.TextBox1.Text)
        If Row.Cells(GrdTagWT).Value & "" = "Ration 1" Then BaseWt = Val(txtWt1.TextBox1.Text)
        If Row.Cells(GrdTagWT).Value & "" = "Ration 2" Then BaseWt = Val(txtWt2.TextBox1.Text)
        Dim Conc As Double = Val(Row.Cells(GrdTagConcentration).Value & "")
        Dim Gram As Double
        If Row.Cells(GrdTagPercantageGPL).Value & "" = "GPL" Then
            Gram = Conc * BaseWt * Val(txtMLR.TextBox1.Text)
        Else
            Gram = Conc / 100 * BaseWt * 1000
        End If
        Row.Cells(GrdTagWtGram).Value = KPCurrencyFormat(Gram, ConfInventoryVij.QtyDecimal)
        If Row.Cells(GrdTagPricePerKg).Value & "" = "" And Row.Cells(GrdTagItemName).Value & "" <> "" Then
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select V22 From Master1 Where MasterType = 6 And Name = ?", 1, Row.Cells(GrdTagItemName).Value & "")
            Row.Cells(GrdTagPricePerKg).Value = KPCurrencyFormat(If(Rs.EOF, 0, Val(Rs.Fields("V22").Value & "")), 2)
        End If
        Dim Lot As Double = Val(txtLotSize.TextBox1.Text)
        Row.Cells(GrdTagPercentage).Value = KPCurrencyFormat(IIf(Lot = 0, 0, Gram / 10 / Lot), 2)
        Row.Cells(GrdTagCalcWeight).Value = KPCurrencyFormat(Gram / 1000, 3)
        ShowTotals()
    End Sub

    ' Label9 the total weight in grams, Label3 the total cost (kg x price per kg).
    Private Sub ShowTotals()
        Dim Gram, Cost As Double
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            If Row.Cells(GrdTagItemName).Value & "" = "" Then Continue For
            Gram += Val(Row.Cells(GrdTagWtGram).Value & "")
            Cost += Val(Row.Cells(GrdTagWtGram).Value & "") / 1000 * Val(Row.Cells(GrdTagPricePerKg).Value & "")
        Next
        Label9.Text = KPCurrencyFormat(Gram, 2)
        Label3.Text = KPCurrencyFormat(Cost, 2)
    End Sub

    ' Enter on the date moves on to the job card number.
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtJobCardNo.Focus()
        End If
    End Sub

    ' Enter on an empty editable cell opens its editor over it (as a typed key does); otherwise it moves to the
    ' next visible cell, or to the next line's first cell.
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim G As DataGridView = KpGridW1.Grid
        Dim Col As Integer = G.CurrentCell.ColumnIndex
        Dim R As Integer = G.CurrentRow.Index
        If Col = GrdTagProcessName And R > 0 And G.Rows(R).Cells(GrdTagProcessName).Value & "" = "" And G.Rows(R).Cells(GrdTagItemName).Value & "" = "" Then
            ' Enter on an empty line ends the lines: on to Save.
            e.Handled = True
            cmdSave.Focus()
            Exit Sub
        End If
        Dim Editor As Control = Nothing
        If Col = GrdTagProcessName Then Editor = txtGridProcess
        If Col = GrdTagItemName Then Editor = ListMaster
        If Col = GrdTagPercantageGPL Then Editor = txtGPLPer
        If Col = GrdTagWT Then Editor = txtWT
        If Col = GrdTagConcentration Then Editor = txtGridQty
        If Editor IsNot Nothing AndAlso G.Rows(R).Cells(Col).Value & "" = "" Then
            Dim Rect As Rectangle = G.GetCellDisplayRectangle(Col, R, False)
            Editor.Left = KpGridW1.Left + Rect.Left
            Editor.Top = KpGridW1.Top + Rect.Top
            Editor.Width = Rect.Width
            Editor.Visible = True
            Editor.Focus()
            EnterKey_NotValid = True
            e.Handled = True
            Exit Sub
        End If
        For C As Integer = Col + 1 To G.ColumnCount - 1
            If G.Columns(C).Visible And C <= GrdTagConcentration Then
                G.CurrentCell = G.Rows(R).Cells(C)
                e.Handled = True
                Exit Sub
            End If
        Next
        If R + 1 < G.RowCount Then G.CurrentCell = G.Rows(R + 1).Cells(GrdTagProcessName)
        e.Handled = True
    End Sub
End Class
