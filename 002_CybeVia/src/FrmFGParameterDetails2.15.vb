' Fills the item line's parameter grid from its saved parameter rows, folding the quantities of
' one parameter into columns when a columnar parameter is set. Records are read in Srno order and
' grouped into grid rows by everything except that parameter; each grid row is recalculated per
' record, and the whole grid once at the end.
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    ' The line's saved rows (FGParameterDetails, as LoadGridModify reads them) into the columnar grid:
    ' consecutive rows alike but for the columnar parameter make one grid row, each row's main
    ' quantity going to the column named by its value. Without a columnar parameter, LoadGridModify.
    Private Sub LoadGridModifyColumner(ByVal GridRowIndex As Integer)
        If GrdColumnerParam = 0 Then LoadGridModify(GridRowIndex) : Exit Sub
        Dim ParaCols() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        ' ColPara is the 0-based place of the columnar column among the five parameter columns, so
        ' its table field is Para(ColPara + 1).
        Dim ColPara As Integer = Array.IndexOf(ParaCols, GrdColumnerParam)
        Dim Rst As ADODB.Recordset = GlobalConstant.KP_Query("SELECT * FROM FGParameterDetails where FormID = ? and ItemSrno = ? and vchtype = ? and ItemCode = ? order by Srno", 2, FormID, ItemGridSrno, Vchtype, ItemCode)
        Dim k As Integer = -1
        Dim LastKey As String = Nothing
        Do While Not Rst.EOF
            Dim Key As String = ""
            ' The key joins every compared field with "|", so it is never empty and the first
            ' record always opens row 0; only neighbouring records group, e.g. Red/S, Red/M,
            ' Blue/S with size columnar give a Red row (S and M quantities) and a Blue row (S).
            For Each F As String In New String() {"Para1", "Para2", "Para3", "Para4", "Para5", "MRP", "SalePrice1", "SalePrice2", "SalePrice3", "LotNo"}
                If F <> "Para" & (ColPara + 1) Then Key &= Rst.Fields(F).Value & "|"
            Next
            If Key <> LastKey Then k += 1 : LastKey = Key
            ' Records beyond the grid's rows are not read.
            If k >= KpGridW1.Grid.RowCount Then Exit Do
            With KpGridW1.Grid.Rows(k)
                For p As Integer = 0 To 4
                    ' TrackingID is not part of the key, so a grouped row shows the last record's
                    ' value.
                    If p <> ColPara Then .Cells(ParaCols(p)).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para" & (p + 1)).Value & "")
                Next
                .Cells(GrdTag_MRP).Value = KPCurrencyFormat(Rst.Fields("MRP").Value, 2)
                .Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(Rst.Fields("SalePrice1").Value, 2)
                .Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(Rst.Fields("SalePrice2").Value, 2)
                .Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(Rst.Fields("SalePrice3").Value, 2)
                .Cells(GrdTag_LotNumber).Value = Rst.Fields("LotNo").Value & ""
                .Cells(GrdTag_TrackingID).Value = Rst.Fields("TrackingID").Value & ""
                Dim Name As String = C_MS.MasterParameterCode2Name(Rst.Fields("Para" & (ColPara + 1)).Value & "")
                ' The quantity goes to the first of the 15 columns after the columnar one whose
                ' Name equals the parameter's name; if no column matches, it is not shown.
                For c As Integer = 1 To 15
                    If KpGridW1.Grid.Columns(GrdColumnerParam + c).Name = Name Then .Cells(GrdColumnerParam + c).Value = KPQuantityFormat(Rst.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal) : Exit For
                Next
            End With
            CalRowWise(k)
            Rst.MoveNext()
        Loop
        RecalculateGrid()
    End Sub
End Class
