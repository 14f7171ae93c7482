' Builds a batch tag for the grid's current row from a stored batch structure and fills that row's
' batch details. AutoGeneratenumber loads the structure, walks its settings in order and
' concatenates padded segments: aliases come from MasterCode2Alias, and day, month and year come
' from the form's Dated value. The settings also decide the width, pad character and side of the
' running number, which is always added at the end of the tag. The row is written only when its
' tag cell is empty, and only an empty quantity cell triggers the quantity, date, price and name
' defaults, the counter step and the per-row recalculations. The method reads shared form state
' (Dated, ManufDated, quantities, codes, the quantity labels), and a caller generating several
' rows in sequence relies on StartingNumber being advanced through the ByRef parameter.
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' StractureCode selects which saved structure is used. StartingNumber is both the value
    ''' written for this row and, because it is ByRef, the caller's counter, which is advanced once
    ''' a new row's defaults are filled.
    ''' </summary>
    Private Sub AutoGeneratenumber(ByRef StractureCode As Int64, ByRef StartingNumber As String)
        Dim tmpstring As String = ""
        ' Format returns "05" for the fifth day, but storing it in an Integer drops the zero, so
        ' the segment later becomes "5" unless the structure pads it back. For example, width 2
        ' with pad "0" and Right alignment gives "05". Month and year lose leading zeros the same
        ' way.
        Dim tmpDay As Integer = Format(Dated, "dd")
        Dim tmpMonth As Integer = Format(Dated, "MM")
        Dim tmpYear As Integer = Format(Dated, "yy")
        Dim tmpAutoNumFirst As String = ""
        ' Despite the name, this flag only chooses whether the number is padded on its right
        ' (True) or its left (False). The number is still placed after every other segment.
        Dim AutoNumFirst As Boolean = False
        Dim AutoNumSize As Integer = 0
        Dim AutoNumPadChr As String = ""
        Dim udtBatchStractureHd As MasterStuctures.udtItemBatchStracture

        ' The structure is reloaded on every call, so edits to a saved structure take effect on
        ' the next generated row.
        udtBatchStractureHd = MasterStuctures.LoadMasterBatchStrature(StractureCode)

        ' This visits indices 0 through UBound-1, so the array's last slot is not read. The loop
        ' also ends early at the first entry whose Component is Nothing. VB's = treats an empty
        ' string as equal to Nothing, so an empty Component stops it too.
        For cnt As Integer = 0 To UBound(udtBatchStractureHd.gridSetting) - 1
            If udtBatchStractureHd.gridSetting(cnt).Component = Nothing Then
                Exit For
            End If

            ' Each component is matched on both name and alignment. An entry whose Alignment is
            ' neither "Left" nor "Right" adds nothing. PadRight and PadLeft never shorten a longer
            ' value. For example, alias "ABC" with width 5 and pad "0" gives "ABC00" when Left and
            ' "00ABC" when Right, and a width of 2 leaves "ABC" whole. PadChr is passed where a
            ' Char is expected, so only its first character is used.
            If udtBatchStractureHd.gridSetting(cnt).Component = "ITEM_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & ItemAlias.PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "ITEM_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & ItemAlias.PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            ' Segments are appended in the order the settings appear, so reordering the structure
            ' reorders the tag.
            If udtBatchStractureHd.gridSetting(cnt).Component = "MC_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(MCCode).PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "MC_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(MCCode).PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            If udtBatchStractureHd.gridSetting(cnt).Component = "PARTY_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(PartyCode).PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "PARTY_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(PartyCode).PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            If udtBatchStractureHd.gridSetting(cnt).Component = "DAY" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & tmpDay.ToString.PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "DAY" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & tmpDay.ToString.PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            If udtBatchStractureHd.gridSetting(cnt).Component = "MONTH" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & tmpMonth.ToString.PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "MONTH" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & tmpMonth.ToString.PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            If udtBatchStractureHd.gridSetting(cnt).Component = "YEAR" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & tmpYear.ToString.PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "YEAR" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & tmpYear.ToString.PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            If udtBatchStractureHd.gridSetting(cnt).Component = "IGRP_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(ItemGrpCode).PadRight(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "IGRP_ALIAS" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                tmpstring = tmpstring & GlobalConstant.C_MS.MasterCode2Alias(ItemGrpCode).PadLeft(udtBatchStractureHd.gridSetting(cnt).ChrWidth, udtBatchStractureHd.gridSetting(cnt).PadChr)
            End If

            ' No text is added here. Only the width and pad side are recorded. If several AUTO_NUM
            ' entries exist, the last one read wins. If there are none, the size stays 0 and the
            ' number is appended unpadded.
            If udtBatchStractureHd.gridSetting(cnt).Component = "AUTO_NUM" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Left" Then
                AutoNumFirst = True
                AutoNumSize = udtBatchStractureHd.gridSetting(cnt).ChrWidth
                AutoNumPadChr = udtBatchStractureHd.gridSetting(cnt).PadChr
            ElseIf udtBatchStractureHd.gridSetting(cnt).Component = "AUTO_NUM" And udtBatchStractureHd.gridSetting(cnt).Alignment = "Right" Then
                AutoNumFirst = False
                AutoNumSize = udtBatchStractureHd.gridSetting(cnt).ChrWidth
                AutoNumPadChr = udtBatchStractureHd.gridSetting(cnt).PadChr
            End If
        Next


        ' An existing tag is never overwritten, so calling this again on a row that already has a
        ' tag does not regenerate it.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Nothing Then
            If AutoNumFirst = False Then
                ' Trim removes spaces only at the ends of the whole tag, so segments padded with
                ' spaces at either end lose them, while inner padding survives. For example,
                ' prefix "AB" and number "7" with width 3 and pad "0" give "AB007".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Trim(tmpstring & StartingNumber.PadLeft(AutoNumSize, AutoNumPadChr))
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = Trim(tmpstring & StartingNumber.PadRight(AutoNumSize, AutoNumPadChr))
            End If

            ' Defaults are applied only when the quantity cell is still empty. A row whose
            ' quantity was already entered gets a new tag but keeps its other cells, and the
            ' counter is not advanced.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' The new row receives what is left of the total after the quantities already
                ' shown in the label. For example, a MainQty of 100 with the label at 60 gives 40,
                ' formatted to the configured decimals. CDbl raises an exception if the label text
                ' is not numeric.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
                ' ExpiryDateType 0 stores a full day-month-year date, and any other value stores
                ' month and year only. The expiry cell starts from Dated, not from a separate
                ' expiry value.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "MMM-yyyy")
                End If

                ' The manufacture cell follows the same rule but is based on ManufDated.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(ManufDated, "MMM-yyyy")
                End If

                ' The three sale prices all start from the same master sale price. On rows after
                ' the first, the block below resets them to zero.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = GlobalConstant.C_MS.MasterCode2Name(ManufactureCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                ' The number used in the tag is stored before the counter moves, so this cell
                ' holds the value actually embedded in the tag.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = StartingNumber

                ' This is String plus Integer, so VB converts the text to a number, adds one and
                ' stores the result back as text. For example, "007" becomes "8", so any leading
                ' zeros must come from AUTO_NUM padding. Non-numeric text raises an exception
                ' here.
                StartingNumber = StartingNumber + 1
                ' Every row after the first inherits the row above's MRP, dates, licence cells,
                ' names and description columns, overwriting the defaults just written. Only row 0
                ' keeps the master-derived dates, prices and names.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    ' Sale prices are not inherited. They are reset to zero on every later row.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(0, 2)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DateWise).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DateWise).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DrugLic2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DrugLic2).Value


                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufactureName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc4).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc5).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc6).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc7).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc8).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc9).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc10).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc11).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc12).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc13).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc14).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc15).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc16).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc17).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc18).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc19).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc20).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                ' This runs only for a newly defaulted row, after all its cells are set, so the
                ' calculation sees the final values. The current cell's column decides what
                ' GridCellEditCalculate handles.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                ' AlreadyBatchInfo receives the current row's index once that row is fully
                ' populated.
                AlreadyBatchInfo(KpGridW1.Grid.CurrentRow.Index)
            End If
            ' The grid totals are recalculated whenever a tag was generated, even if the row's
            ' quantity was already filled.
            RecalculateGrid()
        End If
        ' This runs on every call, including when the current row already had a tag and nothing
        ' was changed.
        CompInfo.YesNoClick = 1
    End Sub
End Class
