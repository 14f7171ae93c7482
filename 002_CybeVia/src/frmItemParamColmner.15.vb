' Fills blank parameter cells in one row of the KpGridW1 grid, across five groups of fifteen
' columns keyed GrdTag_Param1_ to GrdTag_Param5_. PrevCopyData takes a row index. For any row
' after the first, it copies each blank cell from the same column of the row directly above,
' passed through KPQuantityFormat with ConfInventoryVij.QtyDecimal. For row 0, it writes a
' formatted zero instead. Cells that already hold a value are left untouched in both cases. Only
' the row directly above is read, so a value travels several rows down only when the method runs
' on each row in turn from the top, each filled row becoming the source for the next.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CurrentRowIndex must name an existing row of KpGridW1.Grid. When it is above zero, the row
    ''' before it is read as well, so both CurrentRowIndex - 1 and CurrentRowIndex must exist. The
    ''' method returns nothing and works only by writing into the grid. Its inputs are those two
    ''' rows, the GrdTag_ column keys, and ConfInventoryVij.QtyDecimal, which is passed as the
    ''' second argument of KPQuantityFormat on every write.
    ''' </summary>
    Private Sub PrevCopyData(ByVal CurrentRowIndex As Integer)
        ' The branch is chosen by position alone. Any row after the first copies from its upper
        ' neighbour, while row 0 has nothing above it and falls to the Else branch to take zeros;
        ' a negative index also lands in the Else branch. For example, CurrentRowIndex = 4 reads
        ' row 3, and CurrentRowIndex = 0 reads no other row at all.
        If CurrentRowIndex > 0 Then
            ' Every statement follows one pattern: test the cell in the current row, and only when
            ' it compares equal to Nothing, replace it with the KPQuantityFormat result for the
            ' same column one row up. Under Visual Basic's late-bound Object comparison, a cell
            ' holding a numeric zero also equals Nothing, so such a cell is overwritten by the
            ' copy as well. Any cell with other content is kept as the user left it.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_1).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_1).Value), ConfInventoryVij.QtyDecimal)
            ' Example: row 5 holds 2 in GrdTag_Param1_2 and row 6 has that cell blank; calling
            ' with 6 stores KPQuantityFormat("2", ConfInventoryVij.QtyDecimal) in row 6. If row 6
            ' already held 3, nothing in that column would change.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_2).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_2).Value), ConfInventoryVij.QtyDecimal)
            ' The cell above is turned into a string with CStr before formatting, so whatever type
            ' it holds reaches KPQuantityFormat as text. That covers a number typed by the user or
            ' a result stored by an earlier call, and a value already formatted by a previous call
            ' is therefore formatted a second time here.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_3).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_3).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_4).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_4).Value), ConfInventoryVij.QtyDecimal)
            ' When the cell above is itself blank, CStr receives Nothing and KPQuantityFormat
            ' alone decides what lands in the current row. No row further up is consulted, so a
            ' gap in the row above is not skipped over.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_5).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_5).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_6).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_6).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_7).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_7).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_8).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_8).Value), ConfInventoryVij.QtyDecimal)
            ' Only the current row is ever written; the row above is read but never modified, so
            ' calling the method does not alter anything entered in earlier rows.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_9).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_9).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_10).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_10).Value), ConfInventoryVij.QtyDecimal)
            ' Each line uses the same GrdTag_ key three times: for the test, for the target cell
            ' and for the source cell one row up. A new or renamed column has to be changed in all
            ' three places, and in the matching line of the Else branch, for it to be filled
            ' correctly.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_11).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_11).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_12).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_12).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_13).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_13).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_14).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_14).Value), ConfInventoryVij.QtyDecimal)
            ' GrdTag_Param1_15 closes the first group of fifteen. The other four groups repeat the
            ' same fifteen-column pattern with their own keys.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_15).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param1_15).Value), ConfInventoryVij.QtyDecimal)

            ' Second group, GrdTag_Param2_ columns. Each column copies only from its own
            ' counterpart above, never from a column in another group. So GrdTag_Param2_1 in row 7
            ' takes its value from GrdTag_Param2_1 in row 6, even when GrdTag_Param1_1 in row 6
            ' holds something different.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_1).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_1).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_2).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_2).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_3).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_3).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_4).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_4).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_5).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_5).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_6).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_6).Value), ConfInventoryVij.QtyDecimal)
            ' The row is looked up afresh in each test and each assignment. Nothing in this method
            ' adds, removes or reorders rows, so every lookup reaches the same row.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_7).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_7).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_8).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_8).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_9).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_9).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_10).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_10).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_11).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_11).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_12).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_12).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_13).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_13).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_14).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_14).Value), ConfInventoryVij.QtyDecimal)
            ' After this line, every blank GrdTag_Param2_ cell of the current row holds the
            ' formatted copy of the value above it. All five groups pass the same
            ' ConfInventoryVij.QtyDecimal argument, so one setting governs how every copied value
            ' is formatted.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_15).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param2_15).Value), ConfInventoryVij.QtyDecimal)

            ' Third group, GrdTag_Param3_ columns. Example: row 2 has GrdTag_Param3_1 blank and
            ' GrdTag_Param3_2 set to 8, while row 1 holds 4 and 5 in those columns. Calling with 2
            ' writes the KPQuantityFormat result for "4" into GrdTag_Param3_1 and leaves the 8 in
            ' GrdTag_Param3_2.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_1).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_1).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_2).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_2).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_3).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_3).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_4).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_4).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_5).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_5).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_6).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_6).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_7).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_7).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_8).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_8).Value), ConfInventoryVij.QtyDecimal)
            ' Copying works per cell rather than per row. A row where only some columns are blank
            ' ends up mixed: the entered cells stay and the blank ones mirror the row above.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_9).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_9).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_10).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_10).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_11).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_11).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_12).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_12).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_13).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_13).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_14).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_14).Value), ConfInventoryVij.QtyDecimal)
            ' Only the current row is tested; whether the cell above holds a value is not checked
            ' before copying. So when the index is above zero, every blank cell is assigned
            ' whatever KPQuantityFormat returns.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_15).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param3_15).Value), ConfInventoryVij.QtyDecimal)

            ' Fourth group, GrdTag_Param4_ columns, handled line for line like the groups before
            ' it. A cell the user filled in by hand, for instance 1.5 in GrdTag_Param4_1, stays
            ' 1.5 because its comparison with Nothing is false.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_1).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_1).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_2).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_2).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_3).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_3).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_4).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_4).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_5).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_5).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_6).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_6).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_7).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_7).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_8).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_8).Value), ConfInventoryVij.QtyDecimal)
            ' The rule is fill-only, so running the method twice on the same row changes nothing
            ' the second time. Every cell filled on the first run now holds the KPQuantityFormat
            ' result and no longer compares equal to Nothing, unless that result itself compares
            ' equal to Nothing.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_9).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_9).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_10).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_10).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_11).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_11).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_12).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_12).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_13).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_13).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_14).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_14).Value), ConfInventoryVij.QtyDecimal)
            ' Last column of the fourth group. The fifth group that follows brings the cells
            ' covered by this branch to seventy-five.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_15).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param4_15).Value), ConfInventoryVij.QtyDecimal)

            ' Fifth group, GrdTag_Param5_ columns. Example: if only row 0 holds 6 in
            ' GrdTag_Param5_1, calling the method for 1, 2 and 3 in that order carries the value
            ' down one row per call, each call reformatting what it reads from the row above.
            ' Calling for 3 alone would leave rows 1 and 2 blank and would copy from the blank
            ' cell in row 2.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_1).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_1).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_2).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_2).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_3).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_3).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_4).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_4).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_5).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_5).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_6).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_6).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_7).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_7).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_8).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_8).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_9).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_9).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_10).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_10).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_11).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_11).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_12).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_12).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_13).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_13).Value), ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_14).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_14).Value), ConfInventoryVij.QtyDecimal)
            ' End of the copy branch. Every parameter cell of the current row that compared equal
            ' to Nothing has now been assigned, and no other cell or row has been touched.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_15).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(CurrentRowIndex - 1).Cells(GrdTag_Param5_15).Value), ConfInventoryVij.QtyDecimal)


        Else
            ' Else branch, reached for row 0 and for any index below it; CurrentRowIndex - 1 is
            ' never used here. With no row above to copy from, each blank parameter cell receives
            ' KPQuantityFormat applied to the number 0, using the same QtyDecimal argument, while
            ' filled cells keep their values. For example, a fresh first row with every parameter
            ' blank ends with all seventy-five cells holding the formatted zero.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_1).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_2).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_3).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_4).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            ' Unlike the copy branch, which hands KPQuantityFormat a string produced by CStr, this
            ' branch hands it the numeric literal 0.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_5).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_6).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_7).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_8).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_9).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_10).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_11).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_12).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_13).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_14).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            ' This seeded zero is what later rows inherit. When the method then runs for row 1,
            ' each blank cell there copies the formatted zero from row 0, unless that cell in row
            ' 0 was edited in between.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param1_15).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            ' Second group for the first row, GrdTag_Param2_ columns, defaulted to zero under the
            ' same fill-only rule.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_1).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_2).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_3).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_4).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_5).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_6).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            ' A numeric 0 already stored in a first-row cell still equals Nothing under the Object
            ' comparison and is replaced. After the call, such a cell holds the KPQuantityFormat
            ' result rather than the raw number.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_7).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_8).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_9).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_10).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_11).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_12).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_13).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_14).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param2_15).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            ' Third group for the first row, GrdTag_Param3_ columns. Each of the fifteen lines
            ' reads and writes a single cell of its own, so reordering them would not change the
            ' result.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_1).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_2).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_3).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_4).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_5).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_6).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_7).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_8).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_9).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_10).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_11).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_12).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_13).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_14).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            ' The zero default is the only value this branch writes. Nothing in the first row is
            ' derived from other columns or other rows.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param3_15).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            ' Fourth group for the first row, GrdTag_Param4_ columns. A cell the user typed 2 into
            ' before the call keeps 2 while its blank neighbours receive the formatted zero, so a
            ' first row can mix entered values and defaults.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_1).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_2).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_3).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_4).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_5).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_6).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_7).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_8).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_9).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_10).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_11).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_12).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_13).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_14).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param4_15).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            ' Fifth group for the first row, GrdTag_Param5_ columns: the last fifteen of the
            ' seventy-five cells given a default.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_1).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_1).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_2).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_2).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_3).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_3).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_4).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_4).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_5).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_5).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_6).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_6).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_7).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_7).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_8).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_8).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_9).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_9).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_10).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_10).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_11).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_11).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_12).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_12).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_13).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_13).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_14).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_14).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            ' Final default write. After it, every parameter cell of row 0 that compared equal to
            ' Nothing holds the formatted zero, and the method ends without having read any other
            ' row.
            If KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_15).Value = Nothing Then KpGridW1.Grid.Rows(CurrentRowIndex).Cells(GrdTag_Param5_15).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

        End If

    End Sub

End Class
