' Fills the serial-number grid from a chosen row downward when the generate button is clicked and
' serials are not automatic. The click shows frmConfigSerialManual, preloaded with the form's item
' fields, and reads the starting number, row count, prices, supplier and MRP back from it. After
' an optional overwrite prompt, each target row is first checked with InsertCheckGridChanges, then
' filled, and the number is advanced with GenerateContinousNumber. YesNoClick is the shared value
' both dialogs leave behind; 0 or Escape means stop.
Imports CybeVia.GlobalConstant
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    Private Sub cmdGenNumber_Click(ByVal sender As System.Object,
                                   ByVal e As System.EventArgs) Handles cmdGenNumber.Click
        ' When AutomaticSerial is set the click does nothing, since the Else branch is empty.
        If Not AutomaticSerial Then
            Dim I As Integer
            ' YesNoClick is reset first so that a stale value from an earlier dialog cannot count
            ' as confirmation; if it is still 0 after the dialog, the method exits.
            YesNoClick = 0
            With frmConfigSerialManual
                .lblItem.Text = Me.lblItem.Text
                .lblOpnStk.Text = Me.lblOpnStk.Text
                ' The dialog is offered the rows from the current row to the end, e.g. RowCount 10
                ' and current row 3 gives 7.
                NoOfSerialNumber = KpGridW1.Grid.RowCount - KpGridW1.Grid.CurrentCell.RowIndex
                .StartingNumber = StartingNumber
                .NoOfSerialNumber = NoOfSerialNumber
                .ItmAlt = ItmAlt
                .ItmSub = ItmSub
                .SalePrice1 = SalePrice1
                .SalePrice2 = SalePrice2
                .SalePrice3 = SalePrice3
                .SupplierCode = SupplierCode
                .MRP = MRP
                .MainUnit = MainUnit
                .AltUnit = AltUnit
                .SubUnit = SubUnit
                ' An empty first cell in row 0 means nothing has been entered yet, so the dialog
                ' starts with a blank starting number.
                If KpGridW1.Grid.Rows(0).Cells(0).Value = Nothing Then
                    .StartingNumber = ""
                End If
                .ShowDialog()
                If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
                    frmConfigSerialManual.Dispose()
                    Exit Sub
                End If
                ' The prompt appears only when the current row already holds a serial; a non-empty
                ' row further down is overwritten without asking.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value) > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.save
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.tmpYesNo = True
                    frmMsgYesNo.lblTitle.Text = "over writing ?"
                    frmMsgYesNo.MsgImg.Text = "over writing ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to over write existing serial number ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = Keys.Escape Or YesNoClick = 0 Then
                        frmConfigSerialManual.Dispose()
                        Exit Sub
                    End If
                End If
                StartingNumber = .StartingNumber
                ' The count returned by the dialog is relative to the current row, so it is turned
                ' into an exclusive end index, e.g. 5 from row 3 gives 8 and the loop runs over
                ' rows 3 to 7.
                NoOfSerialNumber = .NoOfSerialNumber + KpGridW1.Grid.CurrentCell.RowIndex
                ItmAlt = .ItmAlt
                ItmSub = .ItmSub
                SalePrice1 = .SalePrice1
                SalePrice2 = .SalePrice2
                SalePrice3 = .SalePrice3
                SupplierCode = .SupplierCode
                MRP = .MRP
                For I = KpGridW1.Grid.CurrentCell.RowIndex To NoOfSerialNumber - 1
                    If KpGridW1.Grid.RowCount - 1 < I Then
                        Exit For
                    End If
                    ' Each number is checked before its row is written, so rows already filled in
                    ' this pass stay filled when a conflict stops the loop.
                    If InsertCheckGridChanges(I, StartingNumber) = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        ' A MsgBoxString of "0" gives the short message; any other value is
                        ' converted with CLng and its name is added, so it must parse as a number.
                        If MsgBoxString = "0" Then
                            frmMsgOk.lblMsg.Text = "Item - Serial Number '(" + StartingNumber + ")' at Row No. " _
                                + CStr(I + 1) + " already exists"
                        Else
                            frmMsgOk.lblMsg.Text = "Item - Serial Number '(" + StartingNumber + ")' at Row No. " _
                                + CStr(I + 1) + " already exists in (Item : " _
                                + C_MS.MasterCode2Name(CLng(MsgBoxString)) + ")"
                        End If
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        frmConfigSerialManual.Dispose()
                        ' Before returning on a conflict, every row of TmpCheckItemSerialNumer is
                        ' deleted and the cursor is moved to the rejected row.
                        C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(0)
                        Exit Sub
                    End If
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SerialNum).Value = StartingNumber
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SerialDate).Value = Format(Dated, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = 1
                    ' This runs right after the quantity is set to 1, so it works on the new value
                    ' for row I.
                    GridCellEditCalculate(GrdTag_MainQty, I)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MRP, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(SalePrice1, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(SalePrice2, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(SalePrice3, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(SupplierCode)
                    ' Row 0 takes its descriptions from getNewEntryDescSetting; each later row
                    ' copies all 20 description cells from the row above, which may be a row that
                    ' existed before this pass.
                    If I = 0 Then
                        getNewEntryDescSetting()
                    End If
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc1).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc2).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc3).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc4).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc5).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc6).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc7).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc8).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc9).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc10).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc11).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc12).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc13).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc14).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc15).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc16).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc17).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc18).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc19).Value
                    If I > 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(I - 1).Cells(GrdTag_Desc20).Value
                    ' The number advances only after the row is written, so the first row gets
                    ' exactly the number entered in the dialog.
                    StartingNumber = GenerateContinousNumber(StartingNumber)
                    ' Moving the current cell and calling DoEvents lets the grid show progress row
                    ' by row, and leaves CurrentRow on the last row that was filled.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(0)
                    Application.DoEvents()
                Next
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Or KpGridW1.Grid.RowCount = I Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(0)
                    KpGridW1.Focus()
                End If
                ' The configuration form is disposed on this success path and on each exit path
                ' above.
                frmConfigSerialManual.Dispose()
            End With
        Else
        End If
    End Sub
End Class
