Imports ADODB

Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the value into text by appending an empty string, so Nothing becomes empty, then
    ''' doubles each single quote so the text can sit inside a quoted SQL literal; for example it's
    ''' becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(Value & "", "'", "''")
    End Function

    Function Tracking_AutoPick()
        Dim ItemDetails As GALRAZO.NewMasterService.udtMasterItem
        Dim RsTmp As New Recordset
        Dim Rs As New Recordset
        Dim RsTracking As New Recordset
        Dim I As Integer
        Dim SQL As String
        Dim Itemcodes As String
        Dim ItemProcess As String
        Dim ItemPairs As String
        Dim TrackIDa As String
        Dim TrackID As Long
        Dim Iname As String
        Dim p1 As String
        Dim p2 As String
        Dim p3 As String
        Dim p4 As String
        Dim p5 As String

        I = 0
        RsTmp.CursorLocation = CursorLocationEnum.adUseClient
        Rs.CursorLocation = CursorLocationEnum.adUseClient
        ' Clears everything stored for this form before, so rows from an earlier pick do not
        ' survive when fewer groups come back this time.
        C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails where  FormID = '" & SqlText(FormID) & "' ", 1)
        ' The list and the pairs start with a placeholder lot and process -99 so the conditions
        ' built below are never empty when no rows match.
        Itemcodes = "'@1@@@@@@@'"
        ItemPairs = "(T1 = '@1@@@@@@@' and v4 = -99)"
        ' Grouping by t1 and v4 yields each lot and process pair once, so ItemPairs holds no
        ' duplicate conditions.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select t1,v4 from vchitemref where  FormID = '" & SqlText(FormID) & "' and  RecType = 41 and AdjRecType = 41 and Method = 2 group by t1,v4 ", 1)
        Do While Rs.EOF = False
            Itemcodes = Itemcodes & ",'" & SqlText(Rs.Fields("t1").Value) & "'"
            ' v4 is spliced without quotes, so it is compared as a number; for lot L5 with process
            ' 12 this adds or (T1 = 'L5' and v4 = 12).
            ItemPairs = ItemPairs & " or (T1 = '" & SqlText(Rs.Fields("t1").Value) & "' and v4 = " & Rs.Fields("v4").Value & ")"

            Rs.MoveNext()
        Loop

        If Not Itemcodes = "@1@@@@@@@" Then
            ' The sums are rounded to 5 places before they are formatted for the grid.
            SQL = "SELECT  refcode,itemcode,ROUND(sum(mainqty),5) as mqty,ROUND(sum(altqty),5) as aqty, ROUND(sum(subqty),5) as sqty "
            ' T1 and v4 are matched together, so only the lot and process pairs read above are
            ' picked.
            SQL = SQL & " from vchitemref where  (" & ItemPairs & ")   and v6 = 1 group by itemcode,refcode"
            ' Rows are grouped by itemcode and refcode, so one refcode found under two items gives
            ' two groups and two grid rows.
            RsTmp = C_EQ.RunSqlQueryReturn(SQL, 1)
            Do While RsTmp.EOF = False
                ' Reset for each group, so these values from the previous refcode do not carry
                ' into this grid row when the refcode has no tracking rows.
                TrackID = 0
                TrackIDa = ""
                Iname = ""
                ItemProcess = ""
                p1 = ""
                p2 = ""
                p3 = ""
                p4 = ""
                p5 = ""

                ' The subquery takes the item name from master1 rows of mastertype 6. This query
                ' is not limited to the group's itemcode.
                SQL = "SELECT   *,(select name from master1 as m where m.code=vchitemref.itemcode and mastertype=6) as Iname from vchitemref  where  refcode = " & RsTmp.Fields("refcode").Value & "  and v6 = 1"
                RsTracking = C_EQ.RunSqlQueryReturn(SQL, 1)
                ' Runs once per refcode with ItemSrno I + 1 (grid row I, counted from 1), so every
                ' tracking row of the refcode stays in FGParameterDetails.
                C_EQ.RunTmpSqlQueryExecute("delete from  FGParameterDetails  where  FormID = '" & SqlText(FormID) & "' and ItemSrno = " & I + 1, 1)
                Do While RsTracking.EOF = False
                    ' Only MasterCode and, later, the unit names of ItemDetails are used.
                    Dim Item As Long = RsTracking.Fields("itemcode").Value
                    Dim TxtRefno As String = ""
                    Dim FillFromRegister As Boolean = False
                    Dim MRR As Long = 0
                    Dim MF As Long = 9
                    Dim CF As Integer = 0
                    Dim MultiRate As Boolean = False
                    Dim Printing As Long = 0
                    Dim Prebook As Boolean = False
                    Dim BookingCode As Boolean = True
                    Dim CompCode As String = ""
                    Dim BRCode As String = ""
                    Dim FirmCode As String = ""
                    Dim Launch_Timer As Integer = 1
                    ' Most arguments are fixed local defaults. Dated and MCCode are taken from
                    ' outside this method.
                    ItemDetails = C_MS.LoadItemInfo_Vch(Item, TxtRefno, FillFromRegister, MRR, MF, Dated, CF, MultiRate, Printing, Prebook, BookingCode, MCCode, CompCode, BRCode, FirmCode, Launch_Timer)

                    ' Each tracking row is stored with serial I + 1, its own quantities, the five
                    ' parameter codes and the lot t1 twice. Values go in by position, so their
                    ' order must match the table's column order.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  FGParameterDetails VALUES ('" & SqlText(FormID) & "' , " & 0 & "," & Vchtype & "," & ItemDetails.MasterCode & "," & I + 1 & " , " & 1 & "," & CDbl(RsTracking.Fields("MainQty").Value) & "," & CDbl(RsTracking.Fields("AltQty").Value) & " ," & CDbl(RsTracking.Fields("SubQty").Value) & ", " & 0.0 & ", " & 0.0 & "," & 0.0 & "," & 0.0 & ",'', '" & SqlText(RsTracking.Fields("Para1").Value) & "', '" & SqlText(RsTracking.Fields("Para2").Value) & "', '" & SqlText(RsTracking.Fields("Para3").Value) & "', '" & SqlText(RsTracking.Fields("Para4").Value) & "','" & SqlText(RsTracking.Fields("Para5").Value) & "','" & SqlText(RsTracking.Fields("t1").Value) & "', '" & SqlText(RsTracking.Fields("t1").Value) & "',0,0) ", 1)


                    ' Each pass overwrites the previous one, so the grid shows the process,
                    ' parameters, refcode, lot and name of the last tracking row of the refcode.
                    ItemProcess = C_MS.MasterCode2Name(RsTracking.Fields("v4").Value)
                    p1 = C_MS.MasterParameterCode2Name(RsTracking.Fields("Para1").Value)
                    p2 = C_MS.MasterParameterCode2Name(RsTracking.Fields("Para2").Value)
                    p3 = C_MS.MasterParameterCode2Name(RsTracking.Fields("Para3").Value)
                    p4 = C_MS.MasterParameterCode2Name(RsTracking.Fields("Para4").Value)
                    p5 = C_MS.MasterParameterCode2Name(RsTracking.Fields("Para5").Value)
                    TrackID = RsTracking.Fields("refcode").Value
                    TrackIDa = RsTracking.Fields("t1").Value
                    Iname = RsTracking.Fields("Iname").Value
                    RsTracking.MoveNext()
                Loop


                ' The quantities below come from the summed group, not from a single tracking row,
                ' and use the decimal places configured for each unit.
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ItemName).Value = Iname
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ProcessName).Value = ItemProcess
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Param1).Value = p1
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Param2).Value = p2
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Param3).Value = p3
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Param4).Value = p4
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Param5).Value = p5
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsTmp.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsTmp.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsTmp.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Refcode).Value = TrackID
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_LotNo).Value = TrackIDa
                ' The lot number also serves as the track ID.
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_TrackID).Value = TrackIDa

                ' Hides the manual reference box once rows are filled automatically.
                txtRefFinishGoods.Text = ""
                txtRefFinishGoods.Visible = False

                ' The unit names come from the item loaded for the last tracking row.
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainUnit).Value = ItemDetails.MainUnitName

                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainUnit).Value = ItemDetails.MainUnitName
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltUnit).Value = ItemDetails.AltUnitName
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubUnit).Value = ItemDetails.SubUnitName

                KpGridW1.Grid.Focus()
                ' Totals are recalculated after each row, so they stay current while the grid
                ' fills.
                RecalculateGrid()

                ' Moves to the next grid row and the next serial number.
                I += 1
                RsTmp.MoveNext()
            Loop
        End If
    End Function


End Class
