' Builds the column layout of the packing-list grid KpGridW1 from the GridSetting table for the
' current series. gridcon sizes the grid and picks the header height from VchSer.ColHeight. It
' then walks the series' GridSetting rows in SrNo order. For each row it stores SrNo as a column
' index in a class-level field chosen by GridID, and styles that column with the row's caption,
' width and visibility. Because the index fields live at class level, the positions chosen here
' outlast the call, and tmpGrdIndex and tmpSeriescode must already hold the values for the series
' being shown.
Imports BarcodeLib
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class frmVchPackingList2
    Inherits Form

#Region "Form Level Methods"

#Region "  Grid Settings And Constants "
    ''' <summary>
    ''' Lays out the grid in three stages: size and header height, then per-column settings read
    ''' from GridSetting, then four fixed columns forced hidden. A later stage overrides an earlier
    ''' one wherever both touch the same column, so the order of these blocks matters.
    ''' </summary>
    Private Sub gridcon()

        ' Only the outer control's width is fixed here; the individual column widths come from the
        ' settings table below.
        KpGridW1.Width = 1120

        ' tmpGrdIndex decides how many columns exist. Every SrNo read below and every index used
        ' after the loop must be less than this count, or the Columns lookup throws.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        ' 999 rows are created up front; this method never adds or removes rows.
        KpGridW1.Grid.RowCount = 999

        Dim TmpGridRowNo As Integer
        Dim OrdStr As String()
        ReDim OrdStr(3)
        Dim CSeq As String = ""

        TmpGridRowNo = 0


        ' Starts from 23 so every branch below works from a known value.
        KpGridW1.Grid.ColumnHeadersHeight = 23

        ' The combined effect of this If, its ElseIf and the single-line If after them is this:
        ' ColHeight 0 gives 46, ColHeight 23 gives 23, and any other value, such as 30, is used as
        ' is. The zero test inside the ElseIf is never reached with 0, because this first branch
        ' already takes that case.
        If VchSer.ColHeight = 0 Then
            ' For a ColHeight of 0 this 23 is only temporary, because the single-line If below
            ' replaces it with 46.
            KpGridW1.Grid.ColumnHeadersHeight = 23
        ElseIf VchSer.ColHeight = 0 Or (VchSer.ColHeight <> 23) Then
            ' A nonzero height other than 23 is copied straight from VchSer with no bound applied.
            KpGridW1.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If

        ' This runs last, so a zero ColHeight always ends at 46 whichever branch ran above.
        If VchSer.ColHeight = 0 Then KpGridW1.Grid.ColumnHeadersHeight = 46

        ' The recordset created here is closed in the Finally block below, whether the loop
        ' finishes or throws.
        Dim rsGridSetting As New ADODB.Recordset
        ' Reads every GridSetting row for tmpSeriescode, sorted by SrNo. The series code is joined
        ' into the SQL text without quotes. If the series has no rows, the loop body never runs
        ' and only the fixed columns after it get configured.
        rsGridSetting = C_EQ.RunSqlQueryReturn(" select  *  from GridSetting  " & _
                                                " where SeriesCode = " & tmpSeriescode & _
                                               "   order by SrNo ", 1)

        ' The Try only ensures the recordset is closed; any exception from the loop still reaches
        ' the caller.
        Try
        ' Rows arrive in SrNo order. If two rows share a GridID, the later one overwrites the
        ' index field, and the earlier column keeps the settings it was already given.
        Do While Not rsGridSetting.EOF
            ' A GridID that matches no Case is skipped, and its column keeps whatever the grid
            ' gave it by default.
            Select Case rsGridSetting.Fields("GridID").Value
                ' Every Case follows the same pattern: store SrNo in a class-level field as the
                ' column index, then set Tag, Name, Width, Visible and alignment on that column.
                ' Width and Visible are converted implicitly from the database values, so a null
                ' or non-numeric value there throws.
                Case "GrdTag_ItemName"
                    ' Example: a row with GridID GrdTag_ItemName, SrNo 2, Caption Item and Width
                    ' 250 stores 2 in GrdTag_ItemName. Column 2 then gets Name Item and a width of
                    ' 250. SrNo indexes Columns directly, so SrNo 0 means the first column.
                    GrdTag_ItemName = CInt(rsGridSetting.Fields("SrNo").Value)
                    ' Tag keeps the raw GridID, so the column can still be identified after its
                    ' caption changes.
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Tag = rsGridSetting.Fields("GridID").Value
                    ' Name receives the caption rather than the identifier; Tag is the field that
                    ' holds the GridID.
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Visible = rsGridSetting.Fields("Visible").Value
                    ' Text columns are left aligned; quantity, weight and value columns are right
                    ' aligned in their own Cases.
                    KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The key GrdTag_Qty fills the field GrdTag_MainQty, so the database key and the
                ' field name differ. The same holds for the Unit, AltQty, AltUnit, AltConUnit,
                ' AltConFactor, SubQty, SubUnit, SubConUnit and SubConFactor keys.
                Case "GrdTag_Qty"
                    GrdTag_MainQty = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = rsGridSetting.Fields("Visible").Value
                    ' Right aligned, like every quantity column set up in this loop.
                    KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_Unit"
                    GrdTag_MainUnit = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Here the key and the field share the name GrdTag_PackingNo.
                Case "GrdTag_PackingNo"
                    GrdTag_PackingNo = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Marka"
                    GrdTag_Marka = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Marka).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The packed quantity is right aligned, while its unit column in the next Case is
                ' left aligned.
                Case "GrdTag_PackedQty"
                    GrdTag_PackedQty = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_PackedUnit"
                    GrdTag_PackedUnit = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The key GrdTag_AltQty sets GrdTag_PackedAltQty, not the GrdTag_AltQty field used
                ' after the loop. These are two separate fields and may point at different
                ' columns.
                Case "GrdTag_AltQty"
                    GrdTag_PackedAltQty = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The alternate unit column goes into GrdTag_PackedAltUnit, which is separate from
                ' the GrdTag_AltUnit field hidden after the loop.
                Case "GrdTag_AltUnit"
                    GrdTag_PackedAltUnit = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The AltConUnit and AltConFactor keys fill GrdTag_ConFTypeAU and GrdTag_ConFAU.
                ' Both of these columns are left aligned, the factor column included.
                Case "GrdTag_AltConUnit"
                    GrdTag_ConFTypeAU = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_AltConFactor"
                    GrdTag_ConFAU = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The SubQty key fills GrdTag_PackedSubQty and is right aligned. The GrdTag_SubQty
                ' field hidden after the loop is a different field.
                Case "GrdTag_SubQty"
                    GrdTag_PackedSubQty = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Case "GrdTag_SubUnit"
                    GrdTag_PackedSubUnit = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The sub-unit conversion pair mirrors the alternate pair above: GrdTag_ConFTypeSU
                ' and GrdTag_ConFSU, both left aligned.
                Case "GrdTag_SubConUnit"
                    GrdTag_ConFTypeSU = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_SubConFactor"
                    GrdTag_ConFSU = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Gross weight and value are right aligned like the quantities.
                Case "GrdTag_GrossWeight"
                    GrdTag_GrossWeight = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case "GrdTag_Value"
                    GrdTag_Value = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Value).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Remarks is left aligned.
                Case "GrdTag_Remarks"
                    GrdTag_Remarks = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Desc1 through Desc20 are twenty identical Cases that differ only in the field
                ' they fill, and all are left aligned. A series that lists fewer of them leaves
                ' the other Desc fields holding whatever they held before this call.
                Case "GrdTag_Desc1"
                    GrdTag_Desc1 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc2"
                    GrdTag_Desc2 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc3"
                    GrdTag_Desc3 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc4"
                    GrdTag_Desc4 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc5"
                    GrdTag_Desc5 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' The pattern continues unchanged; each Desc key writes only its own field.
                Case "GrdTag_Desc6"
                    GrdTag_Desc6 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Desc7"
                    GrdTag_Desc7 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Desc8"
                    GrdTag_Desc8 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc9"
                    GrdTag_Desc9 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Adding another descriptive column means adding a Case like these plus a matching
                ' class-level field.
                Case "GrdTag_Desc10"
                    GrdTag_Desc10 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc11"
                    GrdTag_Desc11 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc12"
                    GrdTag_Desc12 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc13"
                    GrdTag_Desc13 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc14"
                    GrdTag_Desc14 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc15"
                    GrdTag_Desc15 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc16"
                    GrdTag_Desc16 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc17"
                    GrdTag_Desc17 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc18"
                    GrdTag_Desc18 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc19"
                    GrdTag_Desc19 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Desc20 is the last key handled; any other key falls through the Select and is
                ' ignored.
                Case "GrdTag_Desc20"
                    GrdTag_Desc20 = CInt(rsGridSetting.Fields("SrNo").Value)
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Tag = rsGridSetting.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Name = rsGridSetting.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Width = rsGridSetting.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Visible = rsGridSetting.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End Select


            ' MoveNext sits outside the Select, so rows with unknown GridIDs still advance the
            ' cursor; without it the loop would never end.
            rsGridSetting.MoveNext()

        Loop
        Finally
            ' The state check means Close is called only on an open recordset, for example not on
            ' one that failed to open. Calling Close on a closed ADODB recordset raises an error.
            If (rsGridSetting.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsGridSetting.Close()
        End Try


        ' These four columns are set after the loop, so on any index they share with a GridSetting
        ' row, these values replace that row's Tag, Name, visibility and alignment, though its
        ' width stays. Their indices come from class-level fields that this method does not
        ' assign.
        KpGridW1.Grid.Columns(GrdTag_AltQty).Tag = "GrdTag_AltQty"
        ' Name is set to the identifier itself, so this column can be found by name as well as by
        ' Tag.
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        ' Always hidden, whatever Visible flag GridSetting holds for that index.
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        ' This column is left aligned even though it holds a quantity, unlike the right-aligned
        ' quantity columns set in the loop.
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The alternate unit column gets the same fixed, hidden setup.
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Tag = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The sub quantity column gets the same hidden, left-aligned setup as GrdTag_AltQty.
        KpGridW1.Grid.Columns(GrdTag_SubQty).Tag = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' This is the last change to the layout, so after gridcon returns these four columns are
        ' hidden whatever GridSetting says.
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Tag = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

#End Region
#End Region

End Class
