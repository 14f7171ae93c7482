' Validates and commits the item purchase parameter grid when Save is clicked. The handler runs a
' fixed series of checks over KpGridW1's rows: duplicate barcodes within the grid, blank parameter
' cells, negative sale prices, blank suppliers, barcodes or batches already on record through
' CheckBCNBatchDuplicate, and the grid quantity against MainQty. A failed check shows a message
' box, puts the current cell on the offending row and returns, except where a Yes/No prompt lets
' the user carry on. Most scans stop at the first row whose key cell is empty, so rows after a gap
' are not checked. When unique barcodes are enabled, multi-quantity rows are split into single
' rows with regenerated BCNs, the grid is committed with InsertGridChanges, and the totals and
' first-row HSN go back through tmpParameterAmount, tmpParameterQty and tmpParameterHSN, with the
' shared YesNoClick left at 1.
Imports BarcodeLib.Barcode.Linear
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a set order and the handler returns at the first failure, so each later check
    ''' sees only a grid that passed the earlier ones. The batch-manual column and the amount column
    ''' are written partway through, before all checks have passed, so those writes remain even when
    ''' a later check cancels the save.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim lRow As Integer
        Dim lastRow As Integer
        Dim rowIdx As Integer
        Dim rowLoop As Integer , rowLoop1 As Integer
        Dim tmprowLoop As Integer , tmprowLoop1 As Integer
        Dim tmptgrowLoop As Integer, tmptgrowLoop1 As Integer
        Dim tmptg1rowLoop As Integer , tmptg1rowLoop1 As Integer
        Dim flgValid As Boolean

        ' Despite their names these hold the MainQty, AltQty and SubQty cell values of the row
        ' being split in the unique-barcode step, not prices.
        Dim mainRate As Double
        Dim altRate As Double
        Dim subRate As Double

        ' Finds the last filled row by scanning from row 1 for the first empty first-column cell.
        ' For example, with rows 0 to 2 filled and row 3 empty the loop exits at 3 and the
        ' decrement leaves 2; if no row is empty, the loop ends at lastRow + 1 and the decrement
        ' gives lastRow.
        lastRow = KpGridW1.Grid.RowCount - 1
        'New Row Skip
        For lRow = 1 To lastRow
            If KpGridW1.Grid.Rows(lRow).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        lRow -= 1
        'Check Duplicate BCN Manual

        If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
            ' Compares every pair of manual BCN values within the grid. For example, values A, B,
            ' A followed by an empty cell match at rows 0 and 2, and the message reports Srno 3,
            ' the one-based number of the later row. This check is skipped when the settings allow
            ' duplicate barcodes.
            For tmprowLoop = 0 To KpGridW1.Grid.RowCount - 1
                ' The first row with no manual BCN ends the outer scan, and the inner scan stops
                ' at the same row, so only the block of filled rows before any gap is compared.
                If KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN_Manual).Value = Nothing Then Exit For
                For tmprowLoop1 = tmprowLoop + 1 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(tmprowLoop1).Cells(GrdTag_BCN_Manual).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(tmprowLoop1).Cells(GrdTag_BCN_Manual).Value = KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN_Manual).Value Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate BCN Srno : " & tmprowLoop1 + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        ' The shared message form is disposed after each use, so the next message
                        ' in this handler works on a newly created default instance.
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmprowLoop1).Cells(GrdTag_BCN_Manual)
                        ' Leaves Save enabled so the user can correct the highlighted cell and
                        ' press it again.
                        cmdSave.Enabled = True
                        Exit Sub
                    End If
                Next
            Next
        End If

        ' Same pairwise in-grid duplicate check for the system BCN column, but unlike the manual
        ' column check it runs whether or not the settings allow duplicate barcodes.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
            For tmptgrowLoop = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(tmptgrowLoop).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                For tmptgrowLoop1 = tmptgrowLoop + 1 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(tmptgrowLoop1).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(tmptgrowLoop1).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(tmptgrowLoop).Cells(GrdTag_BCN).Value Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate BCN Srno : " & tmptgrowLoop1 + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptgrowLoop1).Cells(GrdTag_BCN)
                        cmdSave.Enabled = True
                        Exit Sub
                    End If
                Next
            Next
        End If
        
        ' Scans rows until one has all five parameter cells empty, which marks the end of the
        ' entered rows.
        For tmptg1rowLoop = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param5).Value = Nothing Then
               Exit For
            End If
            ' Len of an empty cell value is 0, so an empty cell and an empty string both count as
            ' blank, and only visible parameter cells are checked. The user may continue past a
            ' blank, which moves on to the next parameter cell and row instead of returning.
            If Len(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param1).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' YesNoClick was set to 0 before the dialog, so unless the dialog changes it to
                ' something other than 0 or 27, the save stops and focus goes to the blank cell.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param1)
                    Exit Sub
                 End If
            End If
            If Len(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param2).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param2)
                    Exit Sub
                End If
            End If
            If Len(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param3).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param3)
                    Exit Sub
                End If
            End If
            If Len(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param4).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param4)
                    Exit Sub
                End If
            End If
            If Len(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param5).Visible = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Param5)
                    Exit Sub
                End If
            End If

        Next tmptg1rowLoop
        ' Copies each system batch value into the manual batch column, stopping at the first row
        ' without a batch, so the manual column holds the values that the stored-batch check
        ' further down reads.
        If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
            For rowLoop = 0 To KpGridW1.Grid.RowCount - 1
                'Exit for the first Empty Row
                If KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Batch).Value = Nothing Then Exit For
                KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Batch_Manual).Value = KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Batch).Value
            Next rowLoop
        End If

       'Check if Rate1 is less Than Zero
        If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
            ' Rows end at the first blank Param1 cell, not at a blank price. The price cell goes
            ' through CDbl, so a zero is accepted and only a value below zero is rejected.
            For rowLoop = 0 To KpGridW1.Grid.Rows.Count - 1
                'Exit for the first Empty Row
                If KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Param1).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice1).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 1 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice1)
                    Exit Sub
                End If
            Next rowLoop
        End If
        'Check if Rate2 is less Than Zero
        If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
            For rowLoop = 0 To KpGridW1.Grid.Rows.Count - 1
                'Exit for the first Empty Row
                If KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Param1).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice2).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 2 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice2)
                    Exit Sub
                End If
            Next rowLoop
        End If

        'Check if Rate3 is less Than Zero
        If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
            For rowLoop = 0 To KpGridW1.Grid.Rows.Count - 1
                'Exit for the first Empty Row
                If KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Param1).Value = Nothing Then Exit For
                If CDbl(KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice3).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 3 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SalePrice3)
                    Exit Sub
                End If
            Next rowLoop
        End If


        'Calculate the Amount from the Main Item Qty
        Dim tmpCumQty As Double = 0
        ' Rows stop at the first blank Param1 cell. tmpCumQty carries the running MainQty total so
        ' that each row's share is the difference between two rounded cumulative amounts.
        For rowLoop = 0 To KpGridW1.Grid.Rows.Count - 1
            'Exit for the first Empty Row
            If KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Param1).Value = Nothing Then Exit For
            ' Spreads the item amount over the rows in proportion to each row's MainQty. For
            ' example, an amount of 300 with MainQty 3 gives a row with qty 1 an amount of 100,
            ' rounded on the running quantity so the shares add up to the item amount. Amounts are
            ' written before the supplier check, so they stay in the grid even when that check exits.
            Dim tmpPrevQty As Double = tmpCumQty
            tmpCumQty = tmpCumQty + CDbl(KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_MainQty).Value)
            ' With MainQty at 0 the division is skipped and amounts already in the grid stay
            ' unchanged. For example, an amount of 100 over three rows of qty 1 gives 33.33, then
            ' 66.67 minus 33.33 = 33.34, then 100 minus 66.67 = 33.33, which totals exactly 100.
            If MainQty <> 0 Then
                KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Round(tmpItemAmount * tmpCumQty / MainQty, 2) - Math.Round(tmpItemAmount * tmpPrevQty / MainQty, 2), 2)
            End If
            ' Only a visible supplier cell is checked. Amounts in earlier rows, and in this row,
            ' have already been written when this check stops the save.
            If Len(KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SupplierName).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next rowLoop

        ' Checks barcodes against stored data through CheckBCNBatchDuplicate, passing 2 for BCN
        ' values, the current voucher code, item, item grid row and form ID. A True result is
        ' treated as a barcode that already exists.
        If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Or KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
                ' This pass runs when the manual column is visible or BarcodeMode is non-zero. Its
                ' rows end at the first empty manual BCN cell even when only the system BCN column
                ' is shown.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Or GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode <> 0 Then
                    For tmprowLoop = 0 To KpGridW1.Grid.RowCount - 1
                        If KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN_Manual).Value = Nothing Then Exit For
                        If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                            flgValid = CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN_Manual).Value, 2, tmpVchCode, False, ItemCode, ItemGridSrno, FormID)
                        End If
                        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                            ' OrElse skips the second lookup once the manual value has already
                            ' matched, so one hit on either column flags the row.
                            flgValid = flgValid OrElse CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN).Value, 2, tmpVchCode, False, ItemCode, ItemGridSrno, FormID)
                        End If
                        If flgValid = True Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            Application.DoEvents()
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "BCN Already Exists. Srno. " & tmprowLoop + 1
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Focus()
                            ' When both columns are visible, the system BCN cell is assigned last
                            ' and ends up as the current cell.
                            If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN_Manual)
                            End If
                            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmprowLoop).Cells(GrdTag_BCN)
                            End If
                            Exit Sub
                        End If
                    Next tmprowLoop
                End If
            End If

            ' In BarcodeMode 0 the system BCN column gets its own stored-duplicate pass. Unlike
            ' the pass above, this pass runs even when the settings allow duplicates.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = 0 Then
                For tmptgrowLoop = 0 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(tmptgrowLoop).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    flgValid = CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(tmptgrowLoop).Cells(GrdTag_BCN).Value, 2, tmpVchCode, False, ItemCode, ItemGridSrno, FormID)
                    If flgValid = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "BCN Already Exists. Srno. " & tmptgrowLoop + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptgrowLoop).Cells(GrdTag_BCN)
                        Exit Sub
                    End If
                Next tmptgrowLoop
            End If
        End If

        ' Stored-duplicate check for manual batch values, passing 1 where the barcode checks pass
        ' 2. It runs only when duplicates are disallowed and stops at the first empty batch cell.
        If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
            For tmptg1rowLoop = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Batch_Manual).Value = Nothing Then Exit For
                flgValid = CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Batch_Manual).Value, 1, tmpVchCode, False, ItemCode, ItemGridSrno, FormID)
                If flgValid = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Batch Already Exists in BCN. Srno. " & tmptg1rowLoop + 1
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmptg1rowLoop).Cells(GrdTag_Batch_Manual)
                    Exit Sub
                End If
            Next tmptg1rowLoop
        End If

        ' When an expected quantity was supplied, the grid's total in lblMainQty must equal
        ' MainQty exactly; a MainQty of 0 skips this check.
        If MainQty <> 0 Then
            If CDbl(lblMainQty.Text) <> MainQty Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Applies only when the BCN column is visible and barcodes are both maintained and unique
        ' per unit, since every unit then becomes its own row.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique = True Then
            ' The total quantity is capped at 9999, which limits how many rows the split below can
            ' create.
            If CDbl(lblMainQty.Text) > 9999 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Unique Barcodes For Each Qty Is Not Allowed More Than 9999 Nos."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

' The GoTo restarts the scan from row 0 after every split, because inserting rows shifts the
' indexes the For loop is walking.
recheck:
            For rowLoop1 = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(rowLoop1).Cells(GrdTag_MainQty).Value = Nothing Then
                    Exit For
                Else
                    ' A row is split when its MainQty is above 1. The scan stops at the first row
                    ' with no MainQty and ends once no row before that point still has a value
                    ' above 1, which depends on the state GridCellEditCalculate2 leaves in the
                    ' rows.
                    mainRate = KpGridW1.Grid.Rows(rowLoop1).Cells(GrdTag_MainQty).Value
                    altRate = KpGridW1.Grid.Rows(rowLoop1).Cells(GrdTag_AltQty).Value
                    subRate = KpGridW1.Grid.Rows(rowLoop1).Cells(GrdTag_SubQty).Value

                    ' The current cell is moved to the row first because GridCellEditCalculate2 is
                    ' called without a row index.
                    If Val(mainRate) > 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop1).Cells(GrdTag_Param1)
                        GridCellEditCalculate2(GrdTag_MainQty, mainRate, altRate, subRate)
                        ' Int truncates, so a MainQty of 3 inserts two copies below the row and
                        ' 2.5 inserts one, each copy being one new row added by Rows.Insert at
                        ' rowLoop1 + i.
                        For i As Integer = 1 To Int(mainRate) - 1
                            KpGridW1.Grid.Rows.Insert(rowLoop1 + i, 1)
                            For y As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                                ' Each copy takes every column value of the source row after its
                                ' recalculation, so the copies carry the same parameters, supplier
                                ' and prices.
                                KpGridW1.Grid.Rows(rowLoop1 + i).Cells(y).Value = KpGridW1.Grid.Rows(rowLoop1).Cells(y).Value
                            Next y
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowLoop1 + i).Cells(GrdTag_Param1)
                            GridCellEditCalculate2(GrdTag_MainQty, mainRate, altRate, subRate)
                            ' Each inserted row gets a new BCN from tmpPrefix and tmpLength in
                            ' place of the copied one, so the rows do not share a barcode.
                            RegenrateBCN(tmpPrefix, tmpLength, rowLoop1 + i)
                        Next
                        GoTo recheck
                    End If
                End If
            Next rowLoop1
            ' Recalculates the grid after splitting, so the totals read below reflect the new
            ' rows.
            RecalculateGrid()
        End If


        ' Writes the grid through InsertGridChanges only after every check has passed.
        InsertGridChanges()
        YesNoClick = 1

        ' Hands the grid totals and the first row's HSN to the fields read by the caller; only row
        ' 0's HSN is taken.
        tmpParameterAmount = CDbl(lblGrdAmt.Text)
        tmpParameterQty = CDbl(lblMainQty.Text)
        tmpParameterHSN = KpGridW1.Grid.Rows(0).Cells(GrdTag_HSNNo).Value
        YesNoClick = 1
        ' YesNoClick is set to 1 before closing, so it stays 1 after the form closes on a
        ' completed save.
        Me.Close()
    End Sub

End Class
