' Recomputes the derived cells of one row in the KpGridW1 voucher grid after a single column has
' been edited, as one part of the partial form class frmInventryVch. Control runs straight down
' the routine. AmtBeforTax is set from price and quantity, and tax cells are split according to
' the STypes flags. A NetAmt edit can open a modal tax dialog. Quantities and free quantities are
' then converted between main, alt and sub units, a final tax pass sets TaxAmt and NetAmt, and
' foreign-currency copies are filled. Form-level state links the steps: STypes and VchSer choose
' branches, ItmV carries tax figures into and out of the dialogs, and tmpCurrencyCode and
' tmpCurrencyConRate feed the currency cells.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Math
Imports CybeVia.GlobalConstant
#End Region

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes one grid row after the column ColNumber has been edited. The order is: tax
    ''' amounts; price-driven amounts; quantity conversions between main, alt and sub units; free
    ''' quantities; a final tax pass; NetAmt; and currency copies. Any exception is caught and
    ''' dropped. Cells written before the failing step keep their new values, and UpdateRowSetting
    ''' is not reached.
    ''' </summary>
    Private Sub ReSetforSTPTChanges(ByRef rowindex As Integer, ByRef ColNumber As Integer)
        ' The item and tax-category structures are filled only inside the two NetAmt branches that
        ' open a tax dialog, and elsewhere they stay unassigned. Neither ByRef parameter is
        ' assigned anywhere in this method, so the caller's rowindex and ColNumber come back
        ' exactly as passed.
        Dim structItem As GALRAZO.NewMasterService.udtMasterItem
        Dim structKPChargeGrd As MasterStuctures.udtMasterTaxCategory
        Dim structMasterCharge As GALRAZO.NewMasterService.udtMasterItem
        Dim structChargeGrd As MasterStuctures.udtMasterTaxCategory
        ' QtyCols, PriceCol and NetPriceCol hold the quantity name each configured additional
        ' field is bound to. The conversion guards further down compare them with the literal
        ' names "Main Qty", "Alt Qty" and "Sub Qty".
        Dim QtyCols As String
        Dim PriceCol As String
        Dim NetPriceCol As String
        Dim AddField1 As String
        Dim AddField2 As String
        Dim AddField3 As String
        Dim FormulaString As String
        ' CESSRate holds the sum of the row's tax percentages. It is the offset in the 100 + rate
        ' divisor used whenever tax is taken back out of an amount that already includes it.
        Dim CESSRate As Double

        Try
            ' "No Where" matches none of the three quantity names, so a slot left at this default
            ' can never block a quantity conversion below.
            QtyCols = "No Where"
            PriceCol = "No Where"
            NetPriceCol = "No Where" : AddField1 = "No Where" : AddField2 = "No Where" : AddField3 = "No Where"

            ' A NoofAddFld of 1, 2 or 3 fills that many slots from AFields, in order. Any other
            ' count, including 0, leaves all three slots at "No Where", and then every quantity
            ' cell stays open to recalculation.
            If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                QtyCols = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                QtyCols = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
                PriceCol = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                QtyCols = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
                PriceCol = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
                NetPriceCol = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
            End If
            FormulaString = VchSer.udtMasterConfigAddFld.FormulaStringThrough

            ' AmtBeforTax is written first because the tax block that follows reads it. This step
            ' uses Qty, whereas the price-edit step later uses MainQty. Example: NetPriceAllUnit
            ' 12.5 and Qty 4 give 50.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, 2)

            ' The first tax block runs for any edited column except NetAmt, and only when the row
            ' already carries a non-zero TaxAmt or tax rates are hidden. A NetAmt edit goes to the
            ' Else part. Any other edit on a row with TaxAmt 0 and visible rates skips both parts
            ' and leaves the tax cells to the final pass.
            If (Not ColNumber = GrdTag_NetAmt) And (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate = True) Then

                ' Region 1 works from IGST and forces CGST and SGST to zero. Every other Region
                ' value is handled in the Else part, where CGST and SGST are kept.
                If STypes.Region = 1 Then

                    ' TaxType 2 treats AmtBeforTax as tax-inclusive and takes each tax out of it
                    ' as amount / (100 + CESSRate) * rate. The Else part instead adds tax on top
                    ' as amount * rate / 100.
                    If STypes.Region = 1 And STypes.TaxType = 2 Then
                        ' CGSTPer and SGSTPer are zeroed before CESSRate is summed. They therefore
                        ' add nothing to the divisor, and their two amounts below come out 0.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = 0
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = 0
                        ' Example: IGSTPer 12, CessIGSTPer 6 and ACessIGSTPer 0 give CESSRate 18.
                        ' With AmtBeforTax 236 the share is 236 / 118 = 2, so IGSTAmt becomes 24
                        ' and CessIGSTAmt 12. The last three percentages are added together first,
                        ' and Val is applied to their sum.
                        CESSRate = Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) + Val((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value) + (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) + (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value))

                        '------------------------------------------------------
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2)

                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)

                        ' All five tax amounts are subtracted, leaving the taxable value. With
                        ' only IGST set, AmtBeforTax 118 and IGSTAmt 18 give 118 - 18
                        ' = 100.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value, Double) - _
                                                                                           (CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value, Double)), 2)
                        '------------------------------------------------------
                    Else
                        ' Exclusive Region 1 case: each IGST-type amount is a plain percentage of
                        ' AmtBeforTax, so 1000 at 18 gives 180. CGSTAmt and SGSTAmt are set to 0,
                        ' and TaxAmt is not written in this case.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100, 2)

                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = 0
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = 0
                    End If
                Else
                    ' Region 0 with TaxType 2 uses the same inclusive back-calculation but keeps
                    ' CGSTPer and SGSTPer. Example: CGSTPer 9, SGSTPer 9, all other rates 0 and
                    ' AmtBeforTax 1180 give CESSRate 18 and a share of 10, so CGSTAmt and SGSTAmt
                    ' are 90 each.
                    If STypes.Region = 0 And STypes.TaxType = 2 Then
                        CESSRate = Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) + Val(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) + Val((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value) + (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) + (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value))
                        '------------------------------------------------------
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2)

                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value / (100 + CESSRate)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)

                        ' As in Region 1, TaxAmt receives AmtBeforTax less the five tax amounts.
                        ' With the figures above it is 1180 - 180 = 1000.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value, Double) - _
                                                                                           (CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value, Double) + _
                                                                                           CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value, Double)), 2)

                    Else
                        ' Exclusive Region 0 case: IGSTAmt is cleared, and CGST and SGST are plain
                        ' percentages, so 1000 at 9 gives 90 each. The cess amounts and TaxAmt
                        ' keep their previous values here.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = 0
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) / 100), 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value) / 100), 2)
                    End If
                End If

                ' This test reads the grid's current column, not ColNumber, so it fires only when
                ' the focused cell is NetPriceAllUnit. TaxAmt then becomes NetAmt / (rates + 100)
                ' * 100, using the three percentages last stored in ItmV rather than the row's
                ' cells. NetAmt 1180 with ItmV rates summing to 18 gives 1000.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And (STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = 1 Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / ((ItmV.IGSTPer + ItmV.CGSTPer + ItmV.SGSTPer) + 100)) * 100, 2)
                End If

            Else
                ' In this Else part only a NetAmt edit does anything. Other columns that arrive
                ' here leave the tax cells as they are.
                If ColNumber = GrdTag_NetAmt Then        '------------Net Amt Change
                    '*************************************Specific formula for Textile
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value, 2)
                    ' With AutoCalculateQty set, the price stays fixed and the quantity follows.
                    ' NetAmt 500 at price 25 gives Qty and MainQty of 20. Qty is formatted to 2
                    ' places and MainQty to QtyDecimal.
                    If VchSer.AutoCalculateQty Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    Else
                        ' Without AutoCalculateQty, the quantity stays and the price follows. Both
                        ' assignments write the same cell, so the value kept is NetAmt / MainQty,
                        ' for example 500 / 20 = 25, at ItemPriceDecimal places.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    End If

                    ' Here the five percentages are added directly, without Val and without first
                    ' zeroing CGST and SGST, so CESSRate includes every rate set on the row.
                    CESSRate = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value + KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value
                    'Setting Tax Amount
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + CESSRate) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + CESSRate) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + CESSRate) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + CESSRate) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (100 + CESSRate) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value, 2)
                    ' Unlike the inclusive branches above, TaxAmt here is the sum of the five tax
                    ' amounts, not the remainder after them. In the example it is 120.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), Double), 2)
                    '*************************************************************************************************************
                    '*******************************For live Change in Textile Module*********************************************************
                    '*************************************************************************************************************************
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And (STypes.TaxType = 2 And STypes.TaxInclu = False) And STypes.TypeTrans = 1 Then
                        'Selecting Network Item and Taking the values from corresponding tax category
                        structItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                        ' frmItemWise first gets the HSN code from the item record. When the
                        ' dialog is shown, the code is set again from the grid's current row.
                        frmItemWise.ItmHSNCode = structItem.HSNCodeGST
                        structKPChargeGrd = MasterStuctures.LoadTaxCategory(structItem.TaxCategory, vchData.VchDate)
                        'setting the variables for calculation in Selected Network
                        If STypes.Region = 1 Then
                            frmItemWise.Local_Central = False
                        Else
                            frmItemWise.Local_Central = True
                        End If
                        ' ItemWiseFinalAmt is reset to 0 before the dialog is prepared.
                        ItemWiseFinalAmt = 0


                        ' ItmV is the form-level record shared with the dialog. The percentage,
                        ' amount, NetAmt and HSN fields that the write-back reads are loaded here
                        ' from the row first. If no dialog is shown, those cells get their own
                        ' values back.
                        ItmV.TaxCalOn = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value
                        ItmV.TaxType = structKPChargeGrd.Type
                        ItmV.IGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
                        ItmV.CGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
                        ItmV.SGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value
                        ItmV.IGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value
                        ItmV.CGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value
                        ItmV.SGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value
                        ItmV.TaxAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value
                        ItmV.NetAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
                        ItmV.HSNCode = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value

                        'Newly added for Cess
                        ItmV.CessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value
                        ItmV.ACessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value
                        ItmV.CessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value
                        ItmV.ACessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value

                        'Setting the Tax Information for Selected Item in the Tax Info Form
                        If STypes.HideTaxRate = False Then
                            ' The dialog is prepared and shown only when tax rates are not hidden.
                            ' With HideTaxRate True, the ItmV round trip still runs: TaxAmt is
                            ' rebuilt from the ItmV amounts and NetAmt is reformatted.
                            frmItemWise.ItmIGSTRate = structKPChargeGrd.TaxIGST
                            frmItemWise.ItmCGSTRate = structKPChargeGrd.TaxCGST
                            frmItemWise.ItmSGSTRate = structKPChargeGrd.TaxSGST

                            ' Both assignments set ItmTaxableAmt, so the value kept is MainQty *
                            ' NetPriceAllUnit, for example 20 * 25 = 500.
                            frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value
                            frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value
                            ' The heading shows the tax category's IGST rate passed through
                            ' KPCurrencyFormat with 2 places.
                            frmItemWise.HeadingGSTRate = "GST Rate : " & KPCurrencyFormat(structKPChargeGrd.TaxIGST, 2) & " %"
                            ' The HSN code is read from the grid's current row, which is not
                            ' necessarily rowindex.
                            frmItemWise.ItmHSNCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value

                            frmItemWise.Cess_Enable = structKPChargeGrd.EnableCess
                            frmItemWise.ACess_Enable = structKPChargeGrd.EnableACess
                            frmItemWise.FormID = FormID
                            ' ShowDialog(Me) blocks until the dialog closes, so the write-back
                            ' below sees whatever ItmV holds at that moment. Dispose is called
                            ' right after.
                            frmItemWise.ShowDialog(Me)
                            frmItemWise.Dispose()
                        End If
                        'Setting the Tax Value into the grid
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
                        ' TaxAmt is rebuilt as the three GST amounts plus both cess amounts from
                        ' ItmV, and NetAmt is reformatted to CurrencyDecimalPlace. In this branch
                        ' the cess percentage and cess amount cells are not written back.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt + ItmV.CessAmt + ItmV.ACessAmt, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode

                        ' The TaxType cell takes ItmV.TaxTypeName, which this branch never loads
                        ' from the row, so it carries whatever ItmV last held.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName

                    End If


                    ' Inclusive, non-MRP variant for a focused NetAmt cell. It does the same
                    ' lookup and ItmV round trip through frmItemInc, and here the dialog is shown
                    ' whether or not tax rates are hidden.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And (STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = 1 Then
                        'Selecting Network Item and Taking the values from corresponding tax category
                        structMasterCharge = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, 6, 0), KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                        frmItemInc.ItmHSNCode = structMasterCharge.HSNCodeGST
                        structChargeGrd = MasterStuctures.LoadTaxCategory(structMasterCharge.TaxCategory, vchData.VchDate)
                        If STypes.Region = 1 Then
                            frmItemInc.Local_Central = False
                        Else
                            frmItemInc.Local_Central = True
                        End If
                        ItemWiseFinalAmt = 0

                        ItmV.TaxCalOn = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value
                        ItmV.TaxType = structChargeGrd.Type
                        ItmV.IGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
                        ItmV.CGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
                        ItmV.SGSTPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value
                        ItmV.IGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value
                        ItmV.CGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value
                        ItmV.SGSTAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value
                        ' ItmV.TaxAmt is loaded with NetAmt here, whereas the exclusive branch
                        ' loads the row's TaxAmt.
                        ItmV.TaxAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
                        ItmV.NetAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
                        ItmV.HSNCode = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value
                        'Newly added for Cess
                        ItmV.CessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value
                        ItmV.ACessPer = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value
                        ItmV.CessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value
                        ItmV.ACessAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value
                        'Setting the Tax Information for Selected Item in the Tax Info Form
                        frmItemInc.ItmIGSTRate = structChargeGrd.TaxIGST
                        frmItemInc.ItmCGSTRate = structChargeGrd.TaxCGST
                        frmItemInc.ItmSGSTRate = structChargeGrd.TaxSGST
                        ' tmpIGST, tmpCGST, tmpSGST and tmpICSAmt are form-level fields filled
                        ' from the row. tmpICSAmt is the inclusive divisor, for example 9 + 9 + 0
                        ' + 100 = 118.
                        tmpIGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value
                        tmpCGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value
                        tmpSGST = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value
                        tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100
                        ' The dialog's taxable amount is the whole NetAmt, because tax is inside
                        ' it in this mode.
                        frmItemInc.ItmTaxableAmt = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
                        frmItemInc.ItmHSNCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value
                        frmItemInc.Cess_Enable = structChargeGrd.EnableCess
                        frmItemInc.ACess_Enable = structChargeGrd.EnableACess
                        ' The dialog is modal, so the cells below are written from ItmV only after
                        ' it has closed.
                        frmItemInc.ShowDialog(Me)
                        frmItemInc.Dispose()
                        'setting values of Service To good Trans
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt

                        ' Unlike the exclusive branch, the cess percentages and cess amounts are
                        ' written back to the row here.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value = ItmV.CessPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTPer).Value = ItmV.ACessPer
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = ItmV.CessAmt
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value = ItmV.ACessAmt
                        ' TaxAmt is set to the pre-tax part of NetAmt, NetAmt / (IGST + CGST +
                        ' SGST + 100) * 100. For example, 590 / 118 * 100 = 500. The cess
                        ' percentages are not part of the divisor.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / (ItmV.IGSTPer + ItmV.CGSTPer + ItmV.SGSTPer + 100) * 100, 2)

                        ' This branch writes neither NetAmt nor the TaxType cell, so both keep
                        ' their earlier values.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
                    End If

                End If
            End If

            ' Price edit: the price is expressed in the unit named by PerUnitSelection, and NetAmt
            ' and the other unit prices are derived from it. This step runs after the tax block,
            ' so the taxes there used the first AmtBeforTax, while the final tax pass uses the
            ' value set in this block.
            If ColNumber = GrdTag_NetPriceAllUnit Then
                ' This AmtBeforTax is provisional and is replaced at the end of the block from
                ' NetPriceMU.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, 2)

                ' Main-unit price. Example: NetPriceAllUnit 10, MainQty 6, AltQty 3 and SubQty 30
                ' give NetAmt 60, NetPriceAU 20 and NetPriceSU 2. The NetAmt computed from Qty is
                ' immediately replaced by the one computed from MainQty.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    'Listrate from Unit X MainQty
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' Alt-unit price: NetAmt = price * AltQty, and the main and sub prices are
                    ' found by division, so 20 * 3 = 60 and SubQty 30 gives NetPriceSU 2.
                    ' NetPriceAU is stored at 2 places rather than ItemPriceDecimal, and
                    ' NetPriceMU divides by Qty.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                    'Listrate from Unit X altqty
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' Sub-unit price: NetAmt = price * SubQty. Of the two NetPriceMU writes, the
                    ' one dividing by MainQty is the one kept.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    'Listrate from Unit X Subqty
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                End If
                ' AmtBeforTax comes from the derived main-unit price times MainQty, so an alt or
                ' sub price ends up counted per main unit. In the alt example with Qty and MainQty
                ' both 6, NetPriceMU is 60 / 6 = 10 and AmtBeforTax is 10 * 6 = 60.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, 2)

            End If

            If ColNumber = GrdTag_NetPriceAllUnit Then
                ' ListPriceAllUnit is given the edited net price, so both price cells show the
                ' same figure after a price edit.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value
            End If

            '***************************************Check for getting the editing column within the qty
            If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Or ColNumber = GrdTag_ListPriceMU Then

                ' Directions come from ConFTypeAU and ConFTypeSU, which hold "X/Y" strings built
                ' from unit names. AltUnit/MainUnit means the main quantity is multiplied by the
                ' factor, and MainUnit/AltUnit means it is divided. If no pattern matches, the
                ' target cell stays as it was.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

                    If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (Not QtyCols = "Alt Qty" And Not PriceCol = "Alt Qty" And Not NetPriceCol = "Alt Qty")) Then
                        ' Example: ConFTypeAU of the form AltUnit/MainUnit with ConFAU 12 turns
                        ' MainQty 2 into AltQty 24 and FreeQty 1 into FreeAU 12.
                        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                            ' The reverse pattern divides instead, so MainQty 24 with factor 12
                            ' gives AltQty 2.
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If

                    ' SubQty is worked out after AltQty, so the two Sub/Alt patterns use the alt
                    ' quantity just computed. Continuing the example with SubUnit/AltUnit and
                    ' ConFSU 10, AltQty 24 gives SubQty 240. FreeSU follows FreeAU in the Alt
                    ' patterns and FreeMU in the Main patterns.
                    If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (Not QtyCols = "Sub Qty" And Not PriceCol = "Sub Qty" And Not NetPriceCol = "Sub Qty")) Then
                        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

                    ' Here the alt quantity is the source, so MainQty is derived from it. With
                    ' ConFTypeAU AltUnit/MainUnit and factor 12, AltQty 24 gives MainQty 2, and
                    ' the other pattern multiplies.
                    If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (Not QtyCols = "Main Qty" And Not PriceCol = "Main Qty" And Not NetPriceCol = "Main Qty")) Then
                        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If

                    ' SubQty is then derived from AltQty or from the MainQty just set, using the
                    ' same four patterns as in the main-unit case.
                    If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (Not QtyCols = "Sub Qty" And Not PriceCol = "Sub Qty" And Not NetPriceCol = "Sub Qty")) Then
                        If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

                    ' With the sub unit as source, ConFTypeSU sets the order. For the
                    ' SubUnit/AltUnit and AltUnit/SubUnit patterns, AltQty is computed first and
                    ' MainQty follows from it via ConFAU. For the SubUnit/MainUnit and
                    ' MainUnit/SubUnit patterns, MainQty comes first and AltQty follows from it.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (Not QtyCols = "Alt Qty" And Not PriceCol = "Alt Qty" And Not NetPriceCol = "Alt Qty")) Then
                            ' Example: SubQty 240 with ConFSU 10 gives AltQty 24. Then ConFTypeAU
                            ' AltUnit/MainUnit with ConFAU 12 gives MainQty 2.
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If

                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (Not QtyCols = "Main Qty" And Not PriceCol = "Main Qty" And Not NetPriceCol = "Main Qty")) Then
                            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            End If
                        End If

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (Not QtyCols = "Alt Qty" And Not PriceCol = "Alt Qty" And Not NetPriceCol = "Alt Qty")) Then
                            ' The AltUnit/SubUnit pattern multiplies instead, so SubQty 3 with
                            ' ConFSU 10 gives AltQty 30.
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If

                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (Not QtyCols = "Main Qty" And Not PriceCol = "Main Qty" And Not NetPriceCol = "Main Qty")) Then
                            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            End If
                        End If

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (Not QtyCols = "Main Qty" And Not PriceCol = "Main Qty" And Not NetPriceCol = "Main Qty")) Then
                            ' SubQty 240 with factor 12 gives MainQty 20, and AltQty then follows
                            ' from MainQty through ConFTypeAU.
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If

                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (Not QtyCols = "Alt Qty" And Not PriceCol = "Alt Qty" And Not NetPriceCol = "Alt Qty")) Then
                            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            End If
                        End If

                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = 0 Or (Not QtyCols = "Main Qty" And Not PriceCol = "Main Qty" And Not NetPriceCol = "Main Qty")) Then
                            ' The MainUnit/SubUnit pattern multiplies, so SubQty 2 with factor 12
                            ' gives MainQty 24.
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        End If

                        If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = 0 Or (Not QtyCols = "Alt Qty" And Not PriceCol = "Alt Qty" And Not NetPriceCol = "Alt Qty")) Then
                            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                            End If
                        End If

                    End If

                End If
            End If

            ' For edits to AltQty, ConFSU or ListPriceAU, the cells SubQty, FreeSU and ListPriceSU
            ' are rebuilt, under the same zero-or-unbound guard on SubQty. These patterns compare
            ' against the Unit cell rather than MainUnit.
            If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Or ColNumber = GrdTag_ListPriceAU Then
                If (KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = 0 Or (Not QtyCols = "Sub Qty" And Not PriceCol = "Sub Qty" And Not NetPriceCol = "Sub Qty")) Then
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                        ' SubQty is written three times, and the value kept is ConFSU * MainQty,
                        ' for example 12 * 2 = 24. ListPriceSU divides the main list price by the
                        ' factor, so 120 / 12 = 10.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                        ' AltUnit/SubUnit pattern: SubQty = AltQty / ConFSU and ListPriceSU =
                        ' ListPriceAU * ConFSU. With factor 10, AltQty 30 gives 3 and ListPriceAU
                        ' 5 gives 50.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                        ' Of the two SubQty writes, the one kept is MainQty / ConFSU.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    Else
                        ' Fallback for any other ConFTypeSU, including SubUnit/AltUnit: SubQty =
                        ' ConFSU * AltQty and ListPriceSU = ListPriceAU / ConFSU. AltQty 24 with
                        ' factor 10 gives 240.
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ListPriceAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                End If
            End If

            ' Free main-quantity edit: FreeAU is derived first, and FreeSU then follows from
            ' FreeAU or FreeMU. The patterns compare with Unit, and any ConFTypeAU other than
            ' AltUnit/Unit divides, just as Unit/AltUnit does. FreeMU 2 with AltUnit/Unit and
            ' factor 12 gives FreeAU 24.
            If ColNumber = GrdTag_FreeMU Then
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                Else
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If

                ' FreeSU follows the FreeAU just set for the two Alt patterns. Any other pattern
                ' multiplies FreeMU by ConFSU.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                Else
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value, 2)
                End If
            End If

            ' A free alt-quantity edit changes only FreeSU and leaves FreeMU as it was. With
            ' SubUnit/AltUnit and factor 10, FreeAU 3 gives FreeSU 30.
            If ColNumber = GrdTag_FreeAU Then
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                Else
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value, 2)
                End If
            End If

            ' Final tax pass, based on AmtBeforTax, which may have changed since the first tax
            ' block. For the inclusive, non-MRP TypeTrans 1 case nothing is done, so the tax cells
            ' keep what the earlier steps set.
            If STypes.TaxType = 2 And (STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = 1 Then
            ElseIf STypes.TaxType = 2 And (STypes.TaxInclu = False) And STypes.TypeTrans = 0 Then
                ' Exclusive TypeTrans 0 case, for any Region: IGSTAmt is a percentage of
                ' AmtBeforTax and CessIGSTAmt is a percentage of IGSTAmt. For example, 1000 at 18
                ' gives 180, and cess 10 gives 18. TaxAmt adds all five cells, with ACess, CGST
                ' and SGST taken as earlier steps left them.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), Double), 2)

            ElseIf STypes.TaxType = 2 And Not STypes.TaxInclu = True And STypes.TypeTrans = 1 And STypes.Region = 1 Then
                ' The same calculation for Region 1 with TypeTrans 1. Any CGST and SGST amounts
                ' still on the row are included in the TaxAmt sum.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), Double), 2)

                '----------------------
            ElseIf STypes.TaxType = 2 And Not STypes.TaxInclu = True And STypes.TypeTrans = 1 And STypes.Region = 0 Then

                ' In Region 0, CGST and SGST are worked out from AmtBeforTax. Cess is a percentage
                ' of their sum, as it is of the IGST amount in the other branches.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(((CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value)) * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)

                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value), Double) + CType((KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value), Double), 2)

            Else
                ' Every other combination, including any TaxType other than 2 and inclusive MRP
                ' pricing, zeroes IGST, cess and TaxAmt. The CGST, SGST and ACess amount cells are
                ' left untouched.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
            End If


            ' In inclusive, non-MRP TypeTrans 1 mode, NetAmt equals AmtBeforTax because tax is
            ' already inside it. Otherwise NetAmt = AmtBeforTax + TaxAmt, for example 1000 + 198 =
            ' 1198, or just AmtBeforTax when the previous branch zeroed TaxAmt.
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Else
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value, Double) + CType(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value, Double), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            ' For TaxType 0, NetAmt has already been set from a zero TaxAmt, and TaxAmt then
            ' copies NetAmt. AmtBeforTax 500 leaves both NetAmt and TaxAmt at 500.
            If STypes.TaxType = 0 Then
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value
            End If
            ' The foreign-currency cells are filled last, after the final tax pass and the NetAmt
            ' step, so they carry the amounts those steps wrote. Only the IGST figure is rounded to 2
            ' places; the other products keep full precision. Example: AmtBeforTax 1000 at rate 0.5 gives 500.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AmtBeforTax).Value * tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_IGSTAmt).Value * tmpCurrencyConRate, 2)
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CessIGSTAmt).Value * tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ACessIGSTAmt).Value * tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_CGSTAmt).Value * tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SGSTAmt).Value * tmpCurrencyConRate
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_TaxAmt).Value * tmpCurrencyConRate

            ' The NetAmt copy is not rounded, so NetAmt 1198 at rate 0.5 gives 599.
            KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value * tmpCurrencyConRate
            ' UpdateRowSetting receives the grid's current column rather than ColNumber, together
            ' with 0, so when the two columns differ it works from the focused one.
            UpdateRowSetting(rowindex, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
        Catch ex As Exception
        End Try
    End Sub

End Class
