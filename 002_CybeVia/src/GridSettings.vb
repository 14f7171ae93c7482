' Column settings of a voucher series' item grid (GridSetting rows), as the grid-setting screens edit and save them.
Public Module GridSettings
    ' KPGridV.Grd_Nature codes by the editor KPGridV opens for them.
    Public Enum Enum_Grd_Nature
        TextNumBox = 1
        LookUp = 3
        TextNumDate = 4
        TextMaster = 5
        ComboBox = 6
        MasterLookUp = 7
        TextAutoLookup = 14
    End Enum
    ' GridSetting.FldType as frmConfigGridSetting2 reads it: 0 Fixed, 1 Semi-Variable, 2 Variable.
    Public Enum Grid_FieldType
        Fixed = 0
        SemiVariable = 1
        Variable = 2
    End Enum

    Public Structure GridSetInfo
        Public Srno As Integer
        Public Caption As String
        Public SeriesCode As Long
        Public Width As Double
        Public GrdTagNameID As String
        Public Visible As Boolean
        Public FieldType As Grid_FieldType
    End Structure

    ' One entry per grid column, filled by the screen before UpdateGridConfig.
    Public udtudtGridSets() As GridSetInfo

    ' Writes udtudtGridSets back to the series' GridSetting rows, matched on GridID as written (a binary StrComp: Jet's =
    ' ignores case, and GrdTag_ListPricesU and GrdTag_ListPriceSU are two columns): place (SrNo), caption,
    ' width, visibility (-1/0 as Access stores True/False) and field type. Entries with no GridID are left out.
    Public Sub UpdateGridConfig(ByVal SeriesCode As Long)
        If udtudtGridSets Is Nothing Then Exit Sub
        For Each G As GridSetInfo In udtudtGridSets
            If Len(G.GrdTagNameID) = 0 Then Continue For
            GlobalConstant.C_EQ.RunSqlQueryExecute("update GridSetting set SrNo = " & G.Srno & ", Caption = '" & Replace(G.Caption & "", "'", "''") _
                & "', Width = " & Str(G.Width) & ", Visible = " & If(G.Visible, -1, 0) & ", FldType = " & CInt(G.FieldType) _
                & " where SeriesCode = " & SeriesCode & " and StrComp(GridID, '" & Replace(G.GrdTagNameID, "'", "''") & "', 0) = 0", 1, 0, "")
        Next
        ' the grid's rows and header height, kept with the series where LoadVoucherSeriesConfig reads them
        GlobalConstant.KP_Query("update SeriesConfig set V30 = ?, V31 = ?, V32 = ? where Code = ?", 1, ConfVoucherSeries.RowsShowItem, ConfVoucherSeries.RowsShowBSun, ConfVoucherSeries.ColHeight, SeriesCode)
    End Sub
End Module
