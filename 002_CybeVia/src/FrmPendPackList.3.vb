' Fills a packing list's item grid from what a pending voucher or a set of pending references
' still owes. The two load routines build a pick list in which each line's Tag carries the item,
' the remaining quantities, five parameter codes, the source keys and a price. Choosing a line
' copies these onto the current grid row, writes that row to its working tran2Pack row and
' recalculates the grid. Remaining quantity leaves out what other item lines of this form and
' other saved packing lists against the voucher already hold, so each filled row must be written
' to tran2Pack before a later list can see it. Typing on a quantity cell hands editing to an
' overlay number box.
Partial Public Class FrmPendPackList
    ' Typing in a quantity cell opens the number box over it with the key typed (Enter there writes it back).
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter, Escape and Tab (13, 27, 9) stay with the grid's own navigation, so only other key
        ' characters open the box; with no current cell nothing happens.
        If KpGridW1.Grid.CurrentCell Is Nothing OrElse Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 27 OrElse Asc(e.KeyChar) = 9 Then Exit Sub
        Dim C As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        If C <> GrdTag_ItemMQty And C <> GrdTag_ItemAQty And C <> GrdTag_ItemSQty Then Exit Sub
        ' A row without an item name has nothing to quantify, so typing there is ignored; Len of
        ' an empty cell gives 0.
        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemName).Value) = 0 Then Exit Sub
        ' The cell rectangle is relative to the grid, so KpGridW1's own position is added to lay
        ' txtNumber over the cell.
        Dim Rc As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(C, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = Rc.Left + KpGridW1.Left
        txtNumber.Top = Rc.Top + KpGridW1.Top
        txtNumber.Width = Rc.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        ' The typed key becomes the box's starting text and the caret goes after it, so the next
        ' keys follow it instead of replacing it.
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
    End Sub

    ' Enter on the pending list puts the chosen line on the current grid row (its item, units, parameters,
    ' pending quantity, price and source keys); Escape closes the list.
    Private Sub ParameterList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            ParameterList.Visible = False : txtRefList.Visible = False : KpGridW1.Focus()
            Exit Sub
        End If
        If e.KeyCode <> Keys.Enter OrElse ParameterList.SelectedItems.Count = 0 Then Exit Sub
        ' Tag fields follow AddLine's layout: 0 item code, 1-3 main, alt and sub quantities, 4-8
        ' parameter codes, 9 Sr1, 10 Sr2, 11 reference code, 12 price; the & "" turns a missing
        ' Tag into empty text.
        Dim T() As String = Split(ParameterList.SelectedItems(0).Tag & "", ";")
        Dim Ri As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(Ri)
        Dim Itm As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(Val(T(0)), C_MS.MasterCode2Name(Val(T(0))))
        R.Cells(GrdTag_ItemCode).Value = Val(T(0))
        R.Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(Val(T(0)))
        R.Cells(GrdTag_ItemMCode).Value = Itm.MainUnit : R.Cells(GrdTag_ItemMUnit).Value = Itm.MainUnitName
        R.Cells(GrdTag_ItemACode).Value = Itm.AltUnit : R.Cells(GrdTag_ItemAUnit).Value = Itm.AltUnitName
        R.Cells(GrdTag_ItemSCode).Value = Itm.SubUnit : R.Cells(GrdTag_ItemSUnit).Value = Itm.SubUnitName
        R.Cells(GrdTag_ConFAU).Value = Itm.AltConFact : R.Cells(GrdTag_ConFSU).Value = Itm.SubConFact
        ' AltConType 1 writes main over alt (for example "Box/Pcs"), any other value the reverse;
        ' UpdateRowSetting turns this text back into 1 or 0 by comparing it with the same main/alt
        ' pattern.
        R.Cells(GrdTag_ConFTypeAU).Value = If(Itm.AltConType = 1, Itm.MainUnitName & "/" & Itm.AltUnitName, Itm.AltUnitName & "/" & Itm.MainUnitName)
        Dim SuTypes() As String = {Itm.SubUnitName & "/" & Itm.AltUnitName, Itm.AltUnitName & "/" & Itm.SubUnitName, Itm.SubUnitName & "/" & Itm.MainUnitName, Itm.MainUnitName & "/" & Itm.SubUnitName}
        ' subConType indexes the four sub-unit pairs and is clamped to 0..3, so an out-of-range
        ' type shows an end pair instead of failing; UpdateRowSetting recovers the index by
        ' looking the text up in the same order.
        R.Cells(GrdTag_ConFTypeSU).Value = SuTypes(Math.Max(0, Math.Min(3, CInt(Itm.subConType))))
        R.Cells(GrdTag_ItemMQty).Value = KPQuantityFormat(Val(T(1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
        R.Cells(GrdTag_ItemAQty).Value = KPQuantityFormat(Val(T(2)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        R.Cells(GrdTag_ItemSQty).Value = KPQuantityFormat(Val(T(3)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Dim PN() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        Dim PC() As Integer = {GrdTag_Param1Code, GrdTag_Param2Code, GrdTag_Param3Code, GrdTag_Param4Code, GrdTag_Param5Code}
        For p As Integer = 0 To 4
            ' Codes go to the hidden code columns and their names to the shown columns, from Tag
            ' fields 4 to 8.
            R.Cells(PC(p)).Value = T(4 + p)
            R.Cells(PN(p)).Value = C_MS.MasterParameterCode2Name(T(4 + p))
        Next
        R.Cells(GrdTag_Sr1).Value = T(9) : R.Cells(GrdTag_Sr2).Value = T(10) : R.Cells(GrdTag_RefCode).Value = T(11)
        R.Cells(GrdTag_Price).Value = KPCurrencyFormat(Val(T(12)), 2)
        ' Amount is price times main quantity, e.g. price 12.5 and main 4 give 50.00.
        R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(Val(T(12)) * Val(T(1)), 2)
        ParameterList.Visible = False : txtRefList.Visible = False
        ' The filled row is written to its tran2Pack working row before recalculating, so later
        ' pending lists deduct it; tax category is passed as 0.
        UpdateRowSetting(Ri, GrdTag_ItemName, 0)
        RecalculateGrid()
        ' Landing on the main quantity lets the pending quantity be changed at once; e.Handled
        ' keeps the Enter from going further.
        KpGridW1.Grid.CurrentCell = R.Cells(GrdTag_ItemMQty)
        KpGridW1.Focus()
        e.Handled = True
    End Sub

    ' The lines of pending voucher Vchcode not yet on another row: each parameter line (Sr1 its item line,
    ' Sr2 its SrNo), or the item line itself (Sr2 0) when it has none. Its item lines are read in the columns the
    ' voucher's save writes them to (item mastercode1, quantities V1/V5/V8, price V2).
    Private Sub loadPendingItemData(ByVal List As ListView, ByVal PenVchCode As Long, ByVal Used1 As String, ByVal Used2 As String, ByVal ItemSrno As Long, ByVal LotSrno As Long, ByVal FID As String)
        StartList(List)
        ' Used1 and Used2 are parallel comma lists of the Sr1 and Sr2 pairs already on rows;
        ' AddLine pairs them by position.
        Dim U1() As String = Split(Used1, ","), U2() As String = Split(Used2, ",")
        ' Only item lines (TranType 1 with a positive item code) are read, in SrNo order, with
        ' their columns aliased to the names AddLine reads.
        Dim Lines As ADODB.Recordset = GlobalConstant.KP_Query("Select SrNo, mastercode1 as ItemCode, V1 as MainQty, V5 as AltQty, V8 as SubQty, V2 as ListPriceMU From Tran2 where VchCode = ? and TranType = 1 and mastercode1 > 0 order by SrNo", 1, PenVchCode)
        Do Until Lines.EOF
            Dim Sr1 As String = Lines.Fields("SrNo").Value & ""
            ' The item line's price per main unit goes onto every list line built from it.
            Dim Pr As String = Val(Lines.Fields("ListPriceMU").Value & "")
            Dim Ps As ADODB.Recordset = GlobalConstant.KP_Query("Select SrNo, MainQty, AltQty, SubQty, Para1, Para2, Para3, Para4, Para5 From VchItemParameterDetails where VchCode = ? and ItemSrno = ? order by SrNo", 1, PenVchCode, Val(Sr1))
            ' An item line without parameter rows still gives one line, with blank parameters, Sr2
            ' "0" and quantities from the item line itself.
            If Ps.EOF Then
                AddLine(List, U1, U2, Lines.Fields("ItemCode").Value, Lines, {"", "", "", "", ""}, Sr1, "0", "0", Pr)
            End If
            Do Until Ps.EOF
                ' Each parameter row is its own line with its own quantities, keyed by the item
                ' line's SrNo and the parameter row's SrNo.
                AddLine(List, U1, U2, Lines.Fields("ItemCode").Value, Ps, {Ps.Fields("Para1").Value & "", Ps.Fields("Para2").Value & "", Ps.Fields("Para3").Value & "", Ps.Fields("Para4").Value & "", Ps.Fields("Para5").Value & ""}, Sr1, Ps.Fields("SrNo").Value & "", "0", Pr)
                Ps.MoveNext()
            Loop
            Lines.MoveNext()
        Loop
    End Sub

    ' The open (method 1) lines of the pending references RefCodes not yet on another row (Sr1 the reference's line).
    Private Sub loadPendingRefDetails(ByVal List As ListView, ByVal RefCodes As String, ByVal Used1 As String, ByVal Used2 As String, ByVal ItemSrno As Long, ByVal LotSrno As Long, ByVal FID As String)
        StartList(List)
        Dim U1() As String = Split(Used1, ",")
        Dim Codes As New List(Of String)
        For Each C As String In Split(RefCodes & "", ",")
            ' Each code is reduced to a whole number before going into the IN list, and zero or
            ' non-numeric entries are dropped: "12,x,0,7.9" gives 12 and 8.
            If Val(C) <> 0 Then Codes.Add(CStr(CLng(Val(C))))
        Next
        ' No usable code means no query; the list stays empty under its headers.
        If Codes.Count = 0 Then Exit Sub
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select RefCode, ItemCode, Srno, Para1, Para2, Para3, Para4, Para5, MainQty, AltQty, SubQty, Amount From VchItemRef where Method = 1 and RefCode in (" & String.Join(",", Codes) & ") order by RefCode, Srno", 1)
        Do Until Rs.EOF
            ' Price per main unit is amount over main quantity, e.g. 450 / 30 = 15; a zero main
            ' quantity gives 0 instead of dividing by zero.
            Dim Pr As String = If(Val(Rs.Fields("MainQty").Value & "") <> 0, Val(Rs.Fields("Amount").Value & "") / Val(Rs.Fields("MainQty").Value & ""), 0)
            ' Here Used1 is compared with reference codes, so a reference already on a row is left
            ' out with all its lines.
            If Array.IndexOf(U1, Rs.Fields("RefCode").Value & "") < 0 Then
                ' Empty used arrays make AddLine's pair check pass, and the reference code is
                ' non-zero, so the deductions are skipped and each line shows its full quantity.
                AddLine(List, New String() {}, New String() {}, Rs.Fields("ItemCode").Value, Rs, {Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "", Rs.Fields("Para5").Value & ""}, Rs.Fields("Srno").Value & "", "0", Rs.Fields("RefCode").Value & "", Pr)
            End If
            Rs.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' The columns match the order of the cells AddLine builds: name, five parameters, then main,
    ''' alt and sub quantities.
    ''' </summary>
    Private Sub StartList(ByVal List As ListView)
        List.Items.Clear()
        List.Columns.Clear()
        List.View = View.Details
        List.FullRowSelect = True
        List.GridLines = True
        List.Columns.Add("Item Name", 200, HorizontalAlignment.Left)
        For p As Integer = 1 To 5
            List.Columns.Add("Para" & p, 80, HorizontalAlignment.Left)
        Next
        List.Columns.Add("Main Qty", 90, HorizontalAlignment.Right)
        List.Columns.Add("Alt Qty", 90, HorizontalAlignment.Right)
        List.Columns.Add("Sub Qty", 90, HorizontalAlignment.Right)
    End Sub

    ' One list line unless its Sr1/Sr2 pair is already on another row; Tag item;main;alt;sub;p1..p5;sr1;sr2;ref;price.
    Private Sub AddLine(ByVal List As ListView, ByVal U1() As String, ByVal U2() As String, ByVal ItemCode As Object, ByVal Q As ADODB.Recordset, ByVal P() As String, ByVal Sr1 As String, ByVal Sr2 As String, ByVal Ref As String, ByVal Price As String)
        ' Pairs are compared by position up to the shorter list and by Val, so "3" and "3.0"
        ' match; a Used1 entry of "-99999" never matches.
        For k As Integer = 0 To Math.Min(U1.Length, U2.Length) - 1
            If Val(U1(k)) = Val(Sr1) And Val(U2(k)) = Val(Sr2) And U1(k) <> "-99999" Then Exit Sub
        Next
        Dim M As String = Val(Q.Fields("MainQty").Value & ""), A As String = Val(Q.Fields("AltQty").Value & ""), S As String = Val(Q.Fields("SubQty").Value & "")
        ' What the packing list's other lines already pack of a voucher line (their working rows), and what the other
        ' saved packing lists against the voucher pack of it (their TranType 8 rows, V33/V34 the line), is no longer pending.
        If Ref = "0" Then
            ' UpdateRowSetting stores Sr1 and Sr2 in DisAmt1 and DisAmt2, so this sums this form's
            ' working rows for other item lines that hold the same source line; an empty sum reads
            ' as 0.
            Dim Pk As ADODB.Recordset = GlobalConstant.KP_Query("Select sum(MainQty) as M, sum(AltQty) as A, sum(SubQty) as S From tran2Pack where FormID = ? and ItemGridSrno <> ? and DisAmt1 = ? and DisAmt2 = ?", 2, FormID, ItemGridSrno, Val(Sr1), Val(Sr2))
            M = Val(M) - Val(Pk.Fields("M").Value & "") : A = Val(A) - Val(Pk.Fields("A").Value & "") : S = Val(S) - Val(Pk.Fields("S").Value & "")
            ' The packing list being edited (ModVchCode) is left out, so only other saved packing
            ' lists against Vchcode count.
            Pk = GlobalConstant.KP_Query("Select sum(V1) as M, sum(V5) as A, sum(V8) as S From Tran2 where TranType = 8 and V33 = ? and V34 = ? and vchcode <> ? and vchcode in (Select vchcode From Tran1 where vchtype = ? and ExternalVchCode = ?)", 1, Val(Sr1), Val(Sr2), ModVchCode, Vchtype, Vchcode)
            M = Val(M) - Val(Pk.Fields("M").Value & "") : A = Val(A) - Val(Pk.Fields("A").Value & "") : S = Val(S) - Val(Pk.Fields("S").Value & "")
            ' Only main quantity decides: a line of 100 with 30 on other rows and 70 in other
            ' lists leaves 0 and is dropped.
            If Val(M) <= 0 Then Exit Sub
        End If
        Dim Cells As New List(Of String) From {C_MS.MasterCode2Name(ItemCode)}
        For Each V As String In P
            Cells.Add(C_MS.MasterParameterCode2Name(V))
        Next
        Cells.Add(KPQuantityFormat(M, GlobalConstant.ConfInventoryVij.QtyDecimal))
        Cells.Add(KPQuantityFormat(A, GlobalConstant.ConfInventoryVij.AltQtyDecimal))
        Cells.Add(KPQuantityFormat(S, GlobalConstant.ConfInventoryVij.SubUnitDecimal))
        Dim It As New ListViewItem(Cells.ToArray())
        ' ParameterList_KeyDown reads these fields back by position, so their order must not
        ' change.
        It.Tag = ItemCode & ";" & M & ";" & A & ";" & S & ";" & String.Join(";", P) & ";" & Sr1 & ";" & Sr2 & ";" & Ref & ";" & Price
        List.Items.Add(It)
    End Sub

    ' A grid row into its working tran2Pack row (FormID, item line ItemGridSrno, SrNo = row + 1) in the
    ' columns LoadGridModify reads back; its other text and number columns empty, as the packing list's
    ' line loader (CPackItem_LoadDataFromInsertGrid) reads them all.
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, ByVal ItemTaxCat As Long)
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
        ' Deleting first makes a save replace the row's working row and makes clearing a row's
        ' item remove it; FormID has its quotes doubled.
        C_EQ.RunTmpSqlQueryExecute("Delete from tran2Pack where FormID = '" & Replace(FormID, "'", "''") & "' and ItemGridSrno = " & ItemGridSrno & " and SrNo = " & (GridRowIndex + 1), 1)
        If Len(R.Cells(GrdTag_ItemName).Value) = 0 Then Exit Sub
        ' Thousands separators are stripped before Val, which would read "1,250.00" as 1.
        Dim N As Func(Of Integer, Double) = Function(c) Val(Replace(R.Cells(c).Value & "", ",", ""))
        Dim T As Func(Of Integer, String) = Function(c) R.Cells(c).Value & ""
        ' Turns the alt conversion text back into the type ConFTypeAU held: 1 when it reads main
        ' over alt, else 0.
        Dim TypeAU As Integer = If(T(GrdTag_ConFTypeAU) = T(GrdTag_ItemMUnit) & "/" & T(GrdTag_ItemAUnit), 1, 0)
        ' A text not found gives -1 from IndexOf, which Math.Max turns into 0.
        Dim TypeSU As Integer = Math.Max(0, Array.IndexOf(New String() {T(GrdTag_ItemSUnit) & "/" & T(GrdTag_ItemAUnit), T(GrdTag_ItemAUnit) & "/" & T(GrdTag_ItemSUnit), T(GrdTag_ItemSUnit) & "/" & T(GrdTag_ItemMUnit), T(GrdTag_ItemMUnit) & "/" & T(GrdTag_ItemSUnit)}, T(GrdTag_ConFTypeSU)))
        ' The working connection is opened only when it is closed (State 0).
        If GlobalConntion.KP_Tmp_Conn.State = 0 Then GlobalConntion.KP_Tmp_Conn.Open()
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = GlobalConntion.KP_Tmp_Conn
        ' Numbers go into the SQL text and text values go through ? parameters. DisAmt1 to DisAmt4
        ' carry Sr1, Sr2, supplier and reference code, and the 24 trailing empty strings fill BCN,
        ' TrackID, AddFld1, AddFld2 and Desc1 to Desc20.
        Cmd.CommandText = "Insert into tran2Pack (FormID, ItemGridSrno, SrNo, ItemCode, ItemName, MainQty, AltQty, SubQty, MainUnit, AltUnit, SubUnit, ConFAU, ConFSU, ConFTypeAU, ConFTypeSU, Para1, Para2, Para3, Para4, Para5, ListPriceMU, Amount, DisAmt1, DisAmt2, DisAmt3, DisAmt4, ItemMRP, ItemPriceCategory, BCN, TrackID, AddFld1, AddFld2, " &
            "Desc1, Desc2, Desc3, Desc4, Desc5, Desc6, Desc7, Desc8, Desc9, Desc10, Desc11, Desc12, Desc13, Desc14, Desc15, Desc16, Desc17, Desc18, Desc19, Desc20) Values (?, " &
            ItemGridSrno & ", " & (GridRowIndex + 1) & ", " & Val(T(GrdTag_ItemCode)) & ", ?, " & N(GrdTag_ItemMQty) & ", " & N(GrdTag_ItemAQty) & ", " & N(GrdTag_ItemSQty) & ", " & Val(T(GrdTag_ItemMCode)) & ", " & Val(T(GrdTag_ItemACode)) & ", " & Val(T(GrdTag_ItemSCode)) & ", " &
            N(GrdTag_ConFAU) & ", " & N(GrdTag_ConFSU) & ", " & TypeAU & ", " & TypeSU & ", ?, ?, ?, ?, ?, " & N(GrdTag_Price) & ", " & N(GrdTag_Amount) & ", " & N(GrdTag_Sr1) & ", " & N(GrdTag_Sr2) & ", " & N(GrdTag_Supplier) & ", " & N(GrdTag_RefCode) & ", 0, 0" & Replace(Space(24), " ", ", ''") & ")"
        ' Appended in the order of the ? placeholders: FormID, item name, then the five parameter
        ' codes.
        For Each V As String In {FormID, T(GrdTag_ItemName), T(GrdTag_Param1Code), T(GrdTag_Param2Code), T(GrdTag_Param3Code), T(GrdTag_Param4Code), T(GrdTag_Param5Code)}
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, V))
        Next
        Cmd.Execute()
    End Sub
End Class
