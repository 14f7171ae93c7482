' Fills the consumed-goods grid of an inventory voucher from a process bill of materials, scaling
' each input line to the quantity being made. Input lines are read in Srno order. For each line,
' the item is written into the next grid row, the form's item-entry and recalculation routines run
' on it, and its bin allocation and parameter lines go into temporary tables keyed by FormID. Grid
' rows count from 0 while the temporary tables use row index + 2, so the two must stay in step.
' The form is disabled while this runs.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVoucherPOST
Imports System.Drawing.Text

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' ProcessCode 0 drops the process filter, and any other value, the default included, keeps
    ''' only input lines for that process. F4MainQty is the quantity every BOM line is scaled to.
    ''' </summary>
    Private Sub F4ProcessBomSetting_Consumed(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1, Optional ByVal ProcessCode As Long = 1443)

        Dim udtProcessBOM As udtMasterProcessBOM
        ' The BOM name becomes its master code, which drives both queries below, and the BOM's own
        ' Qty is the divisor for every line quantity.
        udtProcessBOM = LoadProcessBOMMaster(C_MS.MasterName2Code(tmpBomName, GALRAZO.MasterType._Process_BOM, 0), "")

        Me.Enabled = False
        Dim rs As New ADODB.Recordset
        If ProcessCode = 0 Then
            rs = C_EQ.RunSqlQueryReturn("SELECT * FROM ProcessBomMaster where MasterCode = " & udtProcessBOM.MasterCode & "  and   ModeType = 'Input Goods'  order by Srno ", 1)
        Else
            rs = C_EQ.RunSqlQueryReturn("SELECT * FROM ProcessBomMaster where MasterCode = " & udtProcessBOM.MasterCode & "  and   ModeType = 'Input Goods' and processcode = " & ProcessCode & " order by Srno ", 1)
        End If

        Dim i As Integer
        Dim Qrystr As String
        ' Starting at -1 puts the first BOM line in grid row 0, with serial 2 in the temporary
        ' tables.
        i = -1
        Do While rs.EOF = False
            ' The flag is set on every pass, before the item cell is written and the synchronous
            ' item entry runs.
            tmpEnterFromListMasters = True
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(rs.Fields("ItemCode").Value)
            tmpProcessItemName = KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ItmName).Value
            ListPriceOnConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ItmName).Value
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ItmName)
            ' RunSynchronously makes the item entry finish before the quantities below are written.
            ' tmpProcessItemName holds the item name only for that call.
            Dim itemTask As New System.Threading.Tasks.Task(AddressOf FillItemRow_ConsumedBomItem)
            itemTask.RunSynchronously()

            tmpProcessItemName = ""

            ' Each quantity is the line's figure divided by the BOM quantity, times F4MainQty. A
            ' BOM made for 10 that uses 4 of an item, run for 5, gives 4 / 10 * 5 = 2. Each unit
            ' is rounded to its own configured decimals.
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_Qty).Value = KPQuantityFormat((rs.Fields("Qty").Value / udtProcessBOM.Qty) * F4MainQty, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_MainQty).Value = KPQuantityFormat((rs.Fields("Qty").Value / udtProcessBOM.Qty) * F4MainQty, ConfInventoryVij.QtyDecimal)

            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_AltQty).Value = KPQuantityFormat((rs.Fields("AltQty").Value / udtProcessBOM.Qty) * F4MainQty, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_SubQty).Value = KPQuantityFormat((rs.Fields("SubQty").Value / udtProcessBOM.Qty) * F4MainQty, ConfInventoryVij.SubUnitDecimal)
            ' Both prices are first cleared to zero, then overwritten from costing below.
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, 2)

            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' Costing takes the line's item and material centre, the voucher date and the quantity
            ' just written, so the quantity must already be in the grid.
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(rs.Fields("ItemCode").Value, rs.Fields("MC").Value, Me.vchData.VchDate, KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
            ' The net price is rounded to 2 decimals here, while the list price above uses
            ' ItemPriceDecimal.
            KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_ListPriceMU).Value, 2)

            ' These run once quantity and price are set, before NetAmt is read for the bin rows.
            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)

            Me.loadGridChanges(i + 1, 0, False)
            ' Lets the grid repaint between lines while the form is disabled.
            Application.DoEvents()
            ' With the second godown box hidden, both bin columns get the default bin of the
            ' line's material centre. Each quantity written is the main, alternate or sub quantity
            ' plus its free quantity, and NetAmt fills three amount columns.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Me.FormID & "' and GridSrNo = " & i + 2 & " ", 1)
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Me.FormID & "'," & i + 2 & ", 1 " & _
                                    " ," & vchData.GridInfo(i + 1).ItemCode & " ," & _
                                    vchData.GridInfo(i + 1).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(i + 1).MatCentCode) & "," & _
                                    C_MS.MasterMC2BinDefCode(vchData.GridInfo(i + 1).MatCentCode) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeMU).Value) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeAU).Value) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeSU).Value) & "," & _
                                CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' With the box visible, the line's material centre is replaced by the named
                ' godown. The first bin comes from the BOM line's bin field, and the second is the
                ' party's default bin.
                vchData.GridInfo(i + 1).MatCentCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, GALRAZO.MasterType._Godown, 0)
                ' The old bin row for this serial is deleted first, so rerunning
                ' replaces it instead of adding a second one.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Me.FormID & "' and GridSrNo = " & i + 2 & " ", 1)
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Me.FormID & "'," & i + 2 & ", 1 " & _
                                    " ," & vchData.GridInfo(i + 1).ItemCode & " ," & _
                                    vchData.GridInfo(i + 1).MatCentCode & "," & rs.Fields("bin").Value & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeMU).Value) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeAU).Value) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_FreeSU).Value) & "," & _
                                    CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(i + 1).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

            Dim rs1 As New ADODB.Recordset

            ' BOM parameters match on GridSrNo i + 1, the line's 1-based position, while the
            ' voucher rows use i + 2 like the bin rows.
            Qrystr = ("SELECT *  FROM ProcessBomParameter  where   GridSrNo = " & i + 1 & _
                                                          "  and Mastercode =" & udtProcessBOM.MasterCode & " order by Srno ")

            ' Clearing this serial first leaves one set of parameter rows per line across reruns.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & Me.FormID & "' and ItemSrno = " & i + 2 & " ", 1)

            rs1 = C_EQ.RunSqlQueryExecute(Qrystr, 1, 0, "")

            Do While rs1.EOF = False

                ' One row is written per BOM parameter. The voucher date goes in as dd-MMM-yyyy
                ' between # delimiters, and P1 to P5 have single quotes doubled so the text stays
                ' inside its literals. The quantity columns take F4MainQty itself, not the scaled
                ' line quantity.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & Me.FormID & "'," & Me.ModVchCode & "," & Me.InventryVchtype & ",0,0,'',#" & _
                                   Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & _
                                   Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & _
                                   rs1.Fields("ItemCode").Value & " ," & _
                                   vchData.GridInfo(i + 1).MatCentCode & "," & vchData.Party & "," & _
                                   C_MS.MasterMC2BinDefCode(vchData.GridInfo(i + 1).MatCentCode) & "," & _
                                   i + 2 & " , " & rs1.Fields("Srno").Value & ", " & _
                                   F4MainQty & ", " & _
                                 0 & ", " & F4MainQty & " , " & _
                                   0 & " , " & _
                                   F4MainQty & ", " & 0 & " , " & _
                                   0 & ", " & 0 & ", " & 0 & ", " & 0 & ", '' , '" & _
                                   Replace(rs1.Fields("P1").Value & "", "'", "''") & "', '" & _
                                   Replace(rs1.Fields("P2").Value & "", "'", "''") & "', '" & _
                                   Replace(rs1.Fields("P3").Value & "", "'", "''") & "', '" & _
                                   Replace(rs1.Fields("P4").Value & "", "'", "''") & "', '" & _
                                   Replace(rs1.Fields("P5").Value & "", "'", "''") & "', " & _
                                   0 & " , " & 0 & " , " & _
                                   0 & " , " & _
                                   0 & " , '', 0, '', 0 , " & _
                                   0 & ", 0, " & 0 & " , " & _
                                   0 & " , " & _
                                   0 & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & _
                                   Format(vchData.VchDate, "dd-MMM-yyyy") & "# , '',0,0,0," & _
                                   vchData.GridInfo(i + 1).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(i + 1).MatCentCode) & _
                                     ",'','','') ", 1)
                rs1.MoveNext()

            Loop
            ' i advances only after a line is fully written, which keeps the grid row, bin serial
            ' and parameter serial aligned.
            i = i + 1
            rs.MoveNext()
        Loop
        ' With no input lines, the loop is skipped, nothing is written, and the form is simply
        ' re-enabled.
        Me.Enabled = True
        Application.DoEvents()
    End Sub
End Class
