' Runs pre-save checks on the current voucher, reading its lines back from temporary tables
' filtered by FormID and comparing them with item master data. One check compares each item's
' lowest net price with a minimum sale or purchase price. One flags lines priced above MRP. One
' projects stock after the voucher against minimum, reorder and maximum levels. Each check shows a
' dialog through frmMsgYesNo or frmMsgOk and reads the shared YesNoClick after it closes. Each
' returns True when it stops on an item, after putting focus back on KpGridW1.
Option Strict Off
Option Explicit On

Imports CybeVia.Module_Variables
Imports GALRAZO
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
#End Region

    'Save Only*******************Functions**********************
    Private Function vchBeforeSave_ItemMinSalePrice_check() As Boolean
        ' Any runtime error jumps to EE, which falls straight to End Function, so the function
        ' then returns whatever value it held at that point: False unless a warning had already
        ' set it.
        On Error GoTo EE
        ' False is the result when no grouped item is priced below its benchmark, including when
        ' the query returns no rows.
        vchBeforeSave_ItemMinSalePrice_check = False

        Dim rsTemp As Recordset
        rsTemp = New Recordset

        ' Lines are grouped by item name and main unit, keeping each group's lowest net price. For
        ' example, two lines at 95 and 102 become one row with NetPriceMU 95, so a single warning
        ' covers both lines.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ) as NetPriceMU,GrdTag_MainUnit from Grid1Saleman where  FormID = '" & FormID & "' group by GrdTag_ItmName,GrdTag_MainUnit", 1)
        Dim Min_saleprice As Double

        Do Until rsTemp.EOF
            ' TreatPurPriceMSP chooses the benchmark: False compares against the item's minimum
            ' sale price, True against its minimum purchase price. The item name is turned into a
            ' code through MasterName2Code with argument 6.
            If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = False Then ' if false
                Min_saleprice = GlobalConstant.C_MS.GetItemMinimumSalePrice(MasterName2Code(rsTemp.Fields("GrdTag_ItmName").Value, 6), Date.MinValue)
            Else
                Min_saleprice = GlobalConstant.C_MS.GetItemMinimumPurchasePrice(MasterName2Code(rsTemp.Fields("GrdTag_ItmName").Value, 6), Date.MinValue)
            End If

            ' MinimumSalePrice 1 asks whether to continue, 2 only informs. Any other value shows
            ' nothing, and the loop just walks every row.
            If GlobalConstant.ConfWarningVij.MinimumSalePrice = 1 Then
                ' With a benchmark of 100, a grouped NetPriceMU of 95 triggers the dialog, while
                ' 100 or more passes silently.
                If rsTemp.Fields("NetPriceMU").Value < Min_saleprice Then
                    ' YesNoClick is cleared before the dialog, so if the dialog leaves it
                    ' unchanged the check treats the result as a stop.
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgYesNo.lblMsg.Text = "Item  - " & rsTemp.Fields("GrdTag_ItmName").Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(Min_saleprice, 2.0) & "/" & rsTemp.Fields("GrdTag_MainUnit").Value & " ). Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Only a YesNoClick of 27 or 0 after the dialog makes the check return True.
                    ' Any other value lets the loop go on to the next item.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        vchBeforeSave_ItemMinSalePrice_check = True
                        KpGridW1.Focus()
                        ' The loop ends at the first item that stops the check, so later items get
                        ' no dialog.
                        Exit Do
                    End If
                End If
            ElseIf GlobalConstant.ConfWarningVij.MinimumSalePrice = 2 Then
                If rsTemp.Fields("NetPriceMU").Value < Min_saleprice Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgOk.lblMsg.Text = "Item  - " & rsTemp.Fields("GrdTag_ItmName").Value & " is being sold less then the minimum sale price (" & GlobalConstant.KPCurrencyFormat(Min_saleprice, 2.0) & "/" & rsTemp.Fields("GrdTag_MainUnit").Value & " ). "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' The OK-only dialog uses the same test, so the result depends entirely on
                    ' what frmMsgOk leaves in YesNoClick.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        vchBeforeSave_ItemMinSalePrice_check = True
                        KpGridW1.Focus()
                        Exit Do
                    End If
                End If

            End If
            ' Skipping this call would show the same row again on every pass and never reach EOF.
            rsTemp.MoveNext()
        Loop

        ' Returns here so that normal completion does not run into the error label.
        Exit Function

EE:
    End Function
    Private Function vchBeforeSave_ItemMRPPrice_SalePrice_check() As Boolean
        ' Uses the same error handling as the minimum-price check: an error returns the current
        ' value, which is False unless a stop was already recorded.
        On Error GoTo EE
        vchBeforeSave_ItemMRPPrice_SalePrice_check = False

        Dim rsTemp As Recordset

        rsTemp = New Recordset

        ' The filter is done in SQL, so only lines whose NetPriceAllUnit exceeds ItemMRP come
        ' back, in Srno order. An empty result means no line is over MRP and the function returns
        ' False.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT  * from Tran2 where  FormID = '" & FormID & "' and NetPriceAllUnit > ItemMRP order by Srno ", 1)

        Do Until rsTemp.EOF
            ' SalePriceGreaterMRP 1 shows a continue prompt for each offending line, and 2 shows
            ' an OK notice. With any other value, the rows are read but nothing is shown.
            If GlobalConstant.ConfWarningVij.SalePriceGreaterMRP = 1 Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Sale Price greater than MRP !"
                frmMsgYesNo.lblMsg.Text = "Sales Price : " & rsTemp.Fields("NetPriceAllUnit").Value & " of the at SrNo " & rsTemp.Fields("SrNo").Value & " is greater then MRP : " & rsTemp.Fields("ItemMRP").Value & " Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Each offending line gets its own dialog until one leaves YesNoClick at 27 or 0.
                ' That line ends the loop with True.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    vchBeforeSave_ItemMRPPrice_SalePrice_check = True
                    KpGridW1.Focus()
                    Exit Do
                End If
            ElseIf GlobalConstant.ConfWarningVij.SalePriceGreaterMRP = 2 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Sale Price greater than MRP !"
                frmMsgOk.lblMsg.Text = "Sales Price : " & rsTemp.Fields("NetPriceAllUnit").Value & " of the at SrNo is greater then MRP : " & rsTemp.Fields("ItemMRP").Value & ""
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' As in the Yes/No branch, the result depends on the YesNoClick value that the OK
                ' dialog leaves behind.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    vchBeforeSave_ItemMRPPrice_SalePrice_check = True
                    KpGridW1.Focus()
                    Exit Do
                End If
            End If
            rsTemp.MoveNext()
        Loop

        Exit Function

EE:
    End Function
    Private Function vchBeforeSave_ItemMinMaxReord_check() As Boolean
        ' This check has no error handler, so a failed query or lookup raises to the caller
        ' instead of returning False.
        vchBeforeSave_ItemMinMaxReord_check = False

        Dim StkBal As MasterService.udtStkBalance
        Dim ItemCritical As MasterService.udtItemCriticalLevel
        Dim PartyCritical As MasterService.udtItemCriticalLevel

        Dim rsTemp As Recordset
        Dim rsMast As NewMasterService.udtMasterItem

        rsTemp = New Recordset

        ' Quantities are summed per item name across all units and lines, so each item gets one
        ' row. That row carries total main quantity qty and total free quantity Freeqty.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ),sum(GrdTag_MainQty) as qty,sum(GrdTag_FreeMU) as Freeqty from Grid1Saleman where  FormID = '" & FormID & "' group by GrdTag_ItmName", 1)

        Do Until rsTemp.EOF
            ' The item master record is loaded by the code that MasterName2Code gives for the grid
            ' name. The record is loaded as of the voucher date.
            rsMast = NewMasterService.LoadItemInfo_Vch(MasterName2Code(rsTemp.Fields("GrdTag_ItmName").Value, 6), "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            'calculation operation
            StkBal = GlobalConstant.C_MS.GetStk_Balance(rsMast.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            ' Items without SetCritical skip every level check, so they never produce a warning
            ' here.
            If rsMast.SetCritical = True Then
                ' Types 8 and 5 look up the same two levels with the roles swapped: ItemCritical
                ' comes from Party for type 8 and from MatCent for type 5. PartyCritical is only
                ' set on these two branches and is only read when the type is 5.
                If InventryVchtype = 8 Then ' For sales 
                    ItemCritical = GlobalConstant.C_MS.Get_CriticalLevel(rsMast.MasterCode, vchData.Party)
                    PartyCritical = GlobalConstant.C_MS.Get_CriticalLevel(rsMast.MasterCode, vchData.MatCent)
                ElseIf InventryVchtype = 5 Then  'For sales return
                    PartyCritical = GlobalConstant.C_MS.Get_CriticalLevel(rsMast.MasterCode, vchData.Party)
                    ItemCritical = GlobalConstant.C_MS.Get_CriticalLevel(rsMast.MasterCode, vchData.MatCent)
                Else ' For other than sales and sales return
                    ItemCritical = GlobalConstant.C_MS.Get_CriticalLevel(rsMast.MasterCode, vchData.MatCent)
                End If

                ' For these types, projected stock is balance minus qty plus Freeqty. For example,
                ' 50 - 40 + 5 = 15, which is below a MinQty of 20. A MinQty of 0 turns the check
                ' off.
                If InventryVchtype = 9 Or InventryVchtype = 5 Or InventryVchtype = 11 Or InventryVchtype = 10 Then
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And (StkBal.StkBalance - CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) < ItemCritical.MinQty And ItemCritical.MinQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' Only a YesNoClick left at 0 stops the check here. A value of 27 is not
                        ' tested in this function.
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                    ' Setting 2 runs the same comparison and shows the same Yes/No dialog as
                    ' setting 1.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 2 And (StkBal.StkBalance - CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) < ItemCritical.MinQty And ItemCritical.MinQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If
                ' The reorder check uses the same projection against ReOrdQty. Setting 1 applies
                ' to types 9, 11, 5 and 10, while setting 2 below applies only to 9 and 11.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And (StkBal.StkBalance - CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) < ItemCritical.ReOrdQty And ItemCritical.ReOrdQty > 0 And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 5 Or InventryVchtype = 10) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check = True
                        Exit Do
                    End If
                End If
                If GlobalConstant.ConfWarningVij.ReorderLevel = 2 And (StkBal.StkBalance - CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) < ItemCritical.ReOrdQty And ItemCritical.ReOrdQty > 0 And (InventryVchtype = 9 Or InventryVchtype = 11) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check = True
                        Exit Do
                    End If
                End If
                ' For these types, quantities are added. For example, 50 + 40 + 5 = 95, which
                ' exceeds a MaxQty of 90 and raises the warning. A MaxQty of 0 turns the check
                ' off.
                If InventryVchtype = 2 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 3 Then
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And (StkBal.StkBalance + CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) > ItemCritical.MaxQty And ItemCritical.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And (StkBal.StkBalance + CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) > ItemCritical.MaxQty And ItemCritical.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If

                ' Type 5 repeats the maximum check against PartyCritical.MaxQty, the level looked
                ' up for Party on that branch, instead of ItemCritical.
                If InventryVchtype = 5 Then
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And (StkBal.StkBalance + CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) > PartyCritical.MaxQty And PartyCritical.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And (StkBal.StkBalance + CDbl(rsTemp.Fields("qty").Value) + CDbl(rsTemp.Fields("Freeqty").Value)) > PartyCritical.MaxQty And PartyCritical.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsTemp.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If

            End If

            ' Moves to the next grouped item. A stop inside any check above has already left the
            ' loop through Exit Do.
            rsTemp.MoveNext()
        Loop

        ' Reached after the loop, returning False unless a warning set the result to True.
        Exit Function


    End Function

End Class
