' Lays out the packing-list item grid from per-series column settings kept in the GridSetting
' table. gridcon first sizes the grid from tmpGrdIndex and picks a header height from
' VchSer.ColHeight. It then reads the settings rows for tmpSeriescode in SrNo order. For each row
' it stores SrNo in a class-level GrdTag_* index field and applies that row's caption, width,
' visibility and alignment to the column at that index. Finally it renames and hides four columns
' addressed by GrdTag_AltQty, GrdTag_AltUnit, GrdTag_SubQty and GrdTag_SubUnit. The method reads
' tmpGrdIndex, VchSer and tmpSeriescode, so all three must be set before it is called.
Imports CybeVia.ConnectionManager
Imports CybeVia.C_CommerceFunctions
Imports CybeVia.GlobalConstant
Imports System.Linq
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data

Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configures every column of KpGridW1 for the current series. Afterwards, each GrdTag_* field
    ''' that matched a settings row holds the position of that row's column. Calling it again
    ''' re-reads the table and reapplies the stored caption, width and visibility, which overwrites
    ''' any column changes made in between.
    ''' </summary>
    Private Sub gridcon()


        ' Sets a fixed pixel width for the whole grid control. Column widths come separately from
        ' each settings row's Width field, so their total can be wider or narrower than this.
        KpGridW1.Width = 1120
        ' Every column must exist before the loop below indexes it. Each SrNo is used directly as
        ' a column index, so valid values run from 0 to tmpGrdIndex - 1. For example, with
        ' tmpGrdIndex = 30, SrNo 29 is accepted, but SrNo 30 makes Columns(...) raise
        ' ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        ' Rows are created up front, so the grid starts with 999 blank rows however many lines the
        ' voucher actually has.
        KpGridW1.Grid.RowCount = 999
        Dim tmpRow As Integer
        Dim tmpArray(3) As String
        Dim c1 As String = ""
        tmpRow = 0
        ' Sets the default header height. This value stays when VchSer.ColHeight is exactly 23,
        ' because neither branch of the If below changes the height in that case.
        KpGridW1.Grid.ColumnHeadersHeight = 23
        ' A stored height of 0 means the series has no height of its own, so 46 is used below.
        If VchSer.ColHeight = 0 Then
            KpGridW1.Grid.ColumnHeadersHeight = 23
        ElseIf VchSer.ColHeight = 0 Or VchSer.ColHeight <> 23 Then
            KpGridW1.Grid.ColumnHeadersHeight = VchSer.ColHeight
        End If

        ' This runs after the If block, so for ColHeight 0 the header ends at 46 rather than the
        ' 23 set inside the first branch. For any other height this line changes nothing.
        If VchSer.ColHeight = 0 Then KpGridW1.Grid.ColumnHeadersHeight = 46

        Dim rs01cc As New ADODB.Recordset
        ' Fetches all layout rows for the current series, ordered by SrNo so that columns are
        ' configured in ascending index order. tmpSeriescode is placed into the SQL text as a bare
        ' literal with no quotes around it. The meaning of the trailing 1 argument is defined by
        ' RunSqlQueryReturn.
        rs01cc = GlobalConstant.C_EQ.RunSqlQueryReturn(" select  *  from GridSetting   where SeriesCode = " & tmpSeriescode & "   order by SrNo ", 1)
        ' If the series has no settings rows, the loop body never runs. No column then gets a
        ' caption, width or visibility from the table, and only the four columns handled after the
        ' loop are changed.
        While Not rs01cc.EOF

            ' GridID chooses both the index field to fill and the alignment. A GridID that matches
            ' no Case is skipped without error, so its column keeps the defaults it got from
            ' ColumnCount. If two rows share a GridID, the one with the higher SrNo is read last
            ' and wins the index field, while the earlier row's column keeps the settings already
            ' applied to it.
            Select Case rs01cc.Fields("GridID").Value

                ' Every Case follows the same pattern. SrNo becomes the stored column index, Tag
                ' keeps the GridID string, Name takes the Caption text, and Width and Visible are
                ' copied from the row. Width and Visible must not be null, because converting
                ' DBNull to a number or Boolean throws InvalidCastException.
                Case "GrdTag_ItemName"
                    GrdTag_ItemName = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The identifier "GrdTag_Qty" fills GrdTag_MainQty, not a field of the same name.
                ' Quantities are right-aligned so their digits line up.
                Case "GrdTag_Qty"
                    GrdTag_MainQty = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The identifier "GrdTag_Unit" likewise fills GrdTag_MainUnit. Unit text is
                ' left-aligned, unlike the quantity beside it.
                Case "GrdTag_Unit"
                    GrdTag_MainUnit = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' From here through the Marka case, each identifier and its index field share the
                ' same name, and both columns hold left-aligned text.
                Case "GrdTag_PackingNo"
                    GrdTag_PackingNo = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackingNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Marka"
                    GrdTag_Marka = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Marka).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft




                ' Packed quantity is numeric and right-aligned. Its unit column is configured by
                ' the next Case.
                Case "GrdTag_PackedQty"
                    GrdTag_PackedQty = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Sets up the unit column for the packed quantity, left-aligned like the other
                ' unit columns.
                Case "GrdTag_PackedUnit"
                    GrdTag_PackedUnit = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' The identifier "GrdTag_AltQty" fills GrdTag_PackedAltQty. That is a different
                ' field from the GrdTag_AltQty used after the loop, and the two fields may or may
                ' not hold the same index.
                Case "GrdTag_AltQty"
                    GrdTag_PackedAltQty = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The identifier "GrdTag_AltUnit" fills GrdTag_PackedAltUnit, which is separate
                ' from the GrdTag_AltUnit field that is hidden after the loop.
                Case "GrdTag_AltUnit"
                    GrdTag_PackedAltUnit = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedAltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The two alternate-unit conversion rows fill GrdTag_ConFTypeAU and GrdTag_ConFAU.
                ' Both columns are left-aligned, including the factor, unlike the right-aligned
                ' quantity columns.
                Case "GrdTag_AltConUnit"
                    GrdTag_ConFTypeAU = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_AltConFactor"
                    GrdTag_ConFAU = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The identifier "GrdTag_SubQty" fills GrdTag_PackedSubQty and is right-aligned.
                ' The GrdTag_SubQty field handled after the loop is a separate field.
                Case "GrdTag_SubQty"
                    GrdTag_PackedSubQty = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The identifier "GrdTag_SubUnit" fills GrdTag_PackedSubUnit. The column is
                ' left-aligned text.
                Case "GrdTag_SubUnit"
                    GrdTag_PackedSubUnit = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_PackedSubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The sub-unit conversion pair fills GrdTag_ConFTypeSU and GrdTag_ConFSU,
                ' mirroring the alternate-unit pair above. Both columns are left-aligned.
                Case "GrdTag_SubConUnit"
                    GrdTag_ConFTypeSU = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_SubConFactor"
                    GrdTag_ConFSU = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' Gross weight is numeric, so its column is right-aligned.
                Case "GrdTag_GrossWeight"
                    GrdTag_GrossWeight = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_GrossWeight).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' The value column is numeric and right-aligned, like the quantity and weight
                ' columns.
                Case "GrdTag_Value"
                    GrdTag_Value = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Remarks are free text, so the column is left-aligned.
                Case "GrdTag_Remarks"
                    GrdTag_Remarks = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Desc1 through Desc20 are twenty description columns, all handled the same way.
                ' Each index field has the same name as its GridID, and every one is left-aligned.
                Case "GrdTag_Desc1"
                    GrdTag_Desc1 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc2"
                    GrdTag_Desc2 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc3"
                    GrdTag_Desc3 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc4"
                    GrdTag_Desc4 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc5"
                    GrdTag_Desc5 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc6"
                    GrdTag_Desc6 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc7"
                    GrdTag_Desc7 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc8"
                    GrdTag_Desc8 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc9"
                    GrdTag_Desc9 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc10"
                    GrdTag_Desc10 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc11"
                    GrdTag_Desc11 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc12"
                    GrdTag_Desc12 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc13"
                    GrdTag_Desc13 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc14"
                    GrdTag_Desc14 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc15"
                    GrdTag_Desc15 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Desc16"
                    GrdTag_Desc16 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "GrdTag_Desc17"
                    GrdTag_Desc17 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Desc18"
                    GrdTag_Desc18 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Case "GrdTag_Desc19"
                    GrdTag_Desc19 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                ' This is the last identifier the Select recognises. A settings row with any
                ' GridID not listed above configures no column.
                Case "GrdTag_Desc20"
                    GrdTag_Desc20 = rs01cc.Fields("SrNo").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Tag = rs01cc.Fields("GridID").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Name = rs01cc.Fields("Caption").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Width = rs01cc.Fields("Width").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).Visible = rs01cc.Fields("Visible").Value
                    KpGridW1.Grid.Columns(GrdTag_Desc20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


            End Select
            ' The move to the next row sits outside the Select, so unmatched rows are passed over
            ' too. Without it the loop would never reach EOF.
            rs01cc.MoveNext()
        End While
        ' Releases the recordset once every settings row has been applied.
        rs01cc.Close()


        ' This runs after the settings loop, so the column at GrdTag_AltQty is always renamed to
        ' the field's own name and hidden, even if a settings row already configured that index.
        ' This method does not assign GrdTag_AltQty, so it uses whatever value the field already
        ' holds. For example, if GrdTag_AltQty and GrdTag_PackedAltQty both hold 12, the caption
        ' and visibility applied from the SrNo 12 row are replaced here.
        KpGridW1.Grid.Columns(GrdTag_AltQty).Tag = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The alternate-unit column at GrdTag_AltUnit is hidden the same way, whatever the
        ' GridSetting table says for that index.
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Tag = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' This sets the GrdTag_SubQty column to left alignment, while the column for the
        ' "GrdTag_SubQty" row (GrdTag_PackedSubQty) is right-aligned. If the two indexes coincide,
        ' left alignment wins because this line runs last.
        KpGridW1.Grid.Columns(GrdTag_SubQty).Tag = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' This is the last of the four forced columns. Like the other three, its Tag and Name end
        ' up as the field's own name, so any caption from a settings row at the same index is
        ' lost.
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Tag = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

End Class
