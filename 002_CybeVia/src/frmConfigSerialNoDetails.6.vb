' Fills a run of serial-number grid rows from one starting number chosen in a manual-serial
' dialog, after the user confirms. Values pass to that dialog through its fields and are read back
' once it closes. The shared YesNoClick value tells whether each dialog was accepted. Each row's
' number is checked by InsertCheckGridChanges, and the next number comes from
' GenerateContinousNumber. On the first duplicate the fill stops and the row focus moves to that
' row.
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.QueryBuilder

Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does anything only when AutomaticSerial is False. YesNoClick is reset to 0 before each
    ''' dialog, so that closing a dialog without setting it counts as a cancel.
    ''' </summary>
    Private Sub cmdGenNumber_Click(sender As System.Object, e As System.EventArgs) Handles cmdGenNumber.Click
        If AutomaticSerial = False Then
            YesNoClick = 0
            frmConfigSerialManual.lblItem.Text = lblItem.Text
            frmConfigSerialManual.lblOpnStk.Text = lblOpnStk.Text
            ' Offers the dialog the number of rows from the current row to the end of the grid.
            ' For example, 10 rows with row 3 current gives 7.
            NoOfSerialNumber = KpGridW1.Grid.RowCount - KpGridW1.Grid.CurrentCell.RowIndex

            frmConfigSerialManual.StartingNumber = StartingNumber
            frmConfigSerialManual.NoOfSerialNumber = NoOfSerialNumber
            frmConfigSerialManual.ItmAlt = ItmAlt
            frmConfigSerialManual.ItmSub = ItmSub
            frmConfigSerialManual.SalePrice1 = SalePrice1
            frmConfigSerialManual.SalePrice2 = SalePrice2
            frmConfigSerialManual.SalePrice3 = SalePrice3
            frmConfigSerialManual.SupplierCode = SupplierCode
            frmConfigSerialManual.MRP = MRP

            frmConfigSerialManual.MainUnit = MainUnit
            frmConfigSerialManual.AltUnit = AltUnit
            frmConfigSerialManual.SubUnit = SubUnit
            ' If the grid's first cell is empty, the dialog starts with a blank starting number
            ' instead of the stored one.
            If KpGridW1.Grid.Rows(0).Cells(0).Value = Nothing Then frmConfigSerialManual.StartingNumber = ""
            frmConfigSerialManual.ShowDialog()
            ' A value of 0 or 27 after the dialog closes means it was cancelled, so nothing in the
            ' grid changes.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                frmConfigSerialManual.Dispose()
                Exit Sub
            End If

            'start of specialcase for Cancel in frmConfigSerialManual dialog box
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value) > 0 Then
                ' Asks before overwriting only when the current row already has a serial number.
                ' Any answer other than 0 or 27 goes on.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.lblTitle.Text = "over writing ?"
                frmMsgYesNo.MsgImg.Text = "over writing ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to over write existing serial number?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 27 Or YesNoClick = 0 Then
                    frmConfigSerialManual.Dispose()
                    Exit Sub
                End If
            End If
            'end of special case for Cancel in frmConfigSerial Manual Dialog Box

            StartingNumber = frmConfigSerialManual.StartingNumber
            ' Turns the requested count into an exclusive end row index. For example, with row 3
            ' current and 4 requested, this gives 7, so the loop fills rows 3 to 6.
            NoOfSerialNumber = frmConfigSerialManual.NoOfSerialNumber + KpGridW1.Grid.CurrentCell.RowIndex
            ItmAlt = frmConfigSerialManual.ItmAlt
            ItmSub = frmConfigSerialManual.ItmSub
            SalePrice1 = frmConfigSerialManual.SalePrice1
            SalePrice2 = frmConfigSerialManual.SalePrice2
            SalePrice3 = frmConfigSerialManual.SalePrice3
            SupplierCode = frmConfigSerialManual.SupplierCode
            MRP = frmConfigSerialManual.MRP

            ' Declared outside the loop so its final value can be used after the loop to choose
            ' where focus goes.
            Dim RowSelected As Integer
            RowSelected = 0
            For RowSelected = KpGridW1.Grid.CurrentCell.RowIndex To NoOfSerialNumber - 1
                ' Stops at the grid's last row when the requested count runs past it. RowSelected
                ' then equals RowCount.
                If KpGridW1.Grid.RowCount - 1 < RowSelected Then Exit For
                ' A True result means the number is already used. The message names the other item
                ' only when MsgBoxString is not "0".
                If InsertCheckGridChanges(RowSelected, StartingNumber) = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    If MsgBoxString = "0" Then
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & RowSelected + 1 & " already exists."
                    Else
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & RowSelected + 1 _
                        & " already exists in " & "(Item : " & C_MS.MasterCode2Name(MsgBoxString) & ")."
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    frmConfigSerialManual.Dispose()

                    ' Clears TmpCheckItemSerialNumer before leaving, so the next attempt starts
                    ' with that table empty.
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")


                    KpGridW1.Focus()
                    ' Rows before this one keep the numbers already written. Only this row and the
                    ' rows after it stay unfilled.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowSelected).Cells(0)
                    Exit Sub
                Else
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_SerialNum).Value = StartingNumber

                    ' Every generated row gets the same date, taken from Dated, as day-month-year
                    ' text.
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_SerialDate).Value = Format(Dated, "dd-MM-yyyy")


                    ' Each serial row holds a quantity of 1. GridCellEditCalculate is then run as
                    ' if that cell had been edited by hand.
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_MainQty).Value = 1
                    GridCellEditCalculate(GrdTag_MainQty, RowSelected)
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MRP, 2)

                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(SalePrice1, 2)
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(SalePrice2, 2)
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(SalePrice3, 2)

                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(SupplierCode)
                    KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Amount).Value = ItemOpnAmount

                    ' Only the first grid row loads the description defaults. Every later row
                    ' copies Desc1 to Desc20 from the row above it. This only works because rows
                    ' are filled top-down and each row above is filled first.
                    If RowSelected = 0 Then getNewEntryDescSetting()

                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc1).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc2).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc3).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc4).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc5).Value

                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc6).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc7).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc8).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc9).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc10).Value

                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc11).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc12).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc13).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc14).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc15).Value

                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc16).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc17).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc18).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc19).Value
                    If RowSelected > 0 Then KpGridW1.Grid.Rows(RowSelected).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(RowSelected - 1).Cells(GrdTag_Desc20).Value

                    ' Moves to the next number for the following row. The current cell follows the
                    ' fill so the user sees its progress.
                    StartingNumber = GenerateContinousNumber(StartingNumber)
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowSelected).Cells(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
            ' When the loop finishes normally, RowSelected is one past the last filled row. Focus
            ' goes to Save if the last filled row is the grid's last row, or if the loop stopped
            ' at the grid's end. Otherwise the next unfilled row gets the focus. For example, in a
            ' 10-row grid, filling rows 3 to 6 moves the focus to row 7.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Or KpGridW1.Grid.RowCount = RowSelected Then 'special case
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowSelected).Cells(0)
                KpGridW1.Focus()
            End If

            ' The dialog is disposed on every path that leaves this method, so the next click
            ' starts it with fresh values.
            frmConfigSerialManual.Dispose()
        End If
    End Sub

End Class
