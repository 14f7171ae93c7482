' Event handlers and helpers for the work order form. Validating the process BOM copies its
' quantity, unit and produced item into the header. The lot-number editor writes into the grid and
' moves to the next visible cell. loadChanges copies one edited header field into vchData.
' Voucher-number validation handles blank and duplicate entries. The methods share form-level
' state: tmpBomCode_beforeChange, tmpSeriescode and EnterKey_NotValid. They also share YesNoClick,
' which is reset before each modal dialog and read after it closes.
Imports ADODB
Imports System.Math
Imports System.Threading
Imports System.Reflection

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    Private Sub txtProcessBom_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessBom.Text_Validate
        Dim tmpBomData As udtMasterProcessBOM
        ' If the typed name resolves to the BOM code already loaded, the handler returns early, so
        ' re-validating an unchanged BOM keeps any quantity the user edited.
        If tmpBomCode_beforeChange = C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 208, 0) Then Exit Sub
        tmpBomData = LoadProcessBOMMaster(C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 208, 0), FormID)
        ' The loaded code is remembered here, so the next validation can compare against it.
        tmpBomCode_beforeChange = tmpBomData.MasterCode

        ' The quantity is filled from the BOM master only when the work type is "Direct". In that
        ' case it is filled if the box is empty or its value differs from tmpBomQty_beforeChange.
        If txtWType.TextControl = "Direct" Then

            If Len(txtBomQty.TextBox1.Text) > 0 Then
                If tmpBomQty_beforeChange <> CDbl(txtBomQty.TextBox1.Text) Then

                    txtBomQty.TextBox1.Text = tmpBomData.Qty
                End If
            Else
                txtBomQty.TextBox1.Text = tmpBomData.Qty
            End If
        End If

        txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(tmpBomData.Unit)
        ' The unit always follows the BOM, so the box is locked after being filled.
        txtBomUnit.Enabled = False
        lblItemProduce.Text = "Item to be produced : " & C_MS.MasterCode2Name(tmpBomData.ItemProduce)
        txtItemProduced.Text = C_MS.MasterCode2Name(tmpBomData.ItemProduce)
        lblItemProduce.Visible = True
    End Sub

    Private Sub loadProg()
        ' Each pass sets the bar to v, and it shows full after the loop. The loop pumps messages
        ' about 100 times with a 1 ms sleep each.
        For v = 1 To 100
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = v
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Value = 100
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Close()
    End Sub

    Private Sub txtLotNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNo.Text_KeyDown
        ' Only Enter is acted on here; Escape falls through with no effect.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim counter As Integer
            Dim ColIndexMain As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            ' The loop searches right of the current column, up to GrdTag_MainQty - 1, for the
            ' first visible cell. For example, from column 3 with column 4 hidden and column 5
            ' visible, counter and ColIndexMain become 5.
            For counter = ColIndex To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(counter).Visible = True Then
                    ColIndexMain = counter
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtLotNo.TextBox1.Text
            txtLotNo.Visible = False
            ' In VB, And binds tighter than Or. This branch therefore runs when a later visible
            ' column was found and the current column is not 85, or when ColIndexMain is above 85.
            ' It then stays on the same row at column counter.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndexMain And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndexMain > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(counter)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(counter)
                KpGridW1.Focus()
            Else
                ' On any other row, the cursor wraps to the first visible column of the next row.
                For counter = 0 To GrdTag_MainQty - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(counter).Visible = True Then
                        ColIndexMain = counter
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColIndexMain)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The function returns True, after showing a warning, when VchItemParameterDetails has no row
    ''' for this form, item and serial number. Otherwise it returns False.
    ''' </summary>
    Public Function GetMismatchWarning(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        GetMismatchWarning = False
        Dim tmpRec As Recordset
        Dim tmpStr As String
        tmpRec = New Recordset
        ' Apostrophes in FormID are doubled so the value stays inside its SQL string literal.
        tmpStr = "Select * from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno & " "
        tmpRec = C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
        If tmpRec.RecordCount <= 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"

            frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing. at srno " & srno
            frmMsgOk.ShowDialog(Me)
            GetMismatchWarning = True
            frmMsgOk.Dispose()
        End If
        tmpRec.Close()
    End Function


    Private Sub loadChanges(HeaderIndex As Integer)
        ' Any runtime error jumps to SobErr, which just ends the method. Fields assigned before
        ' the error stay assigned.
        On Error GoTo SobErr
        With vchData
            .VchType = InventryVchtype
            ' Each HeaderIndex constant selects which single header field is copied into vchData.
            ' VchType is set on every call.
            If HeaderIndex = HeaderSeries_ChangeIndex Then
                .SeriesCode = tmpSeriescode
            End If
            If HeaderIndex = HeaderDate_ChangeIndex Then
                .VchDate = txtDateNepali.TextDateBefore
                .VchDualDate = .VchDate
            End If
            If HeaderIndex = HeaderVchNo_ChangeIndex Then
                .Vchno = txtVchNo.TextBox1.Text
                ' Voucher numbers are right-aligned in a 20-character field, the same padding used
                ' before the duplicate check in txtVchNo_Text_Validate. For example, "12" becomes
                ' 18 spaces followed by "12".
                .Vchno = .Vchno.PadLeft(20, " ")
            End If
            If HeaderIndex = HeaderNarration1_ChangeIndex Then
                .Narr1 = txtNarration1.TextBox1.Text
            End If
            If HeaderIndex = HeaderNarration2_ChangeIndex Then
                .Narr2 = txtNarration2.TextBox1.Text
            End If

#If False ' both branches are empty; the voucher-type names exist nowhere in this version
            If InventryVchtype = VchType.Sales Or InventryVchtype = VchType.ExSales Or InventryVchtype = VchType.PurchaseReturn _
                Or InventryVchtype = VchType.ExPurchaseReturn Or InventryVchtype = VchType.ExPurchase Or InventryVchtype = VchType.PurchaseReturn _
                Or InventryVchtype = VchType.ExPurchaseReturn Or InventryVchtype = VchType.PaymentReceipt Or InventryVchtype = VchType.SalesReturn Then
            ElseIf InventryVchtype = VchType.Purchase Or InventryVchtype = VchType.Delivery_Note Or InventryVchtype = VchType.Sales_Quotation Or InventryVchtype = VchType.Good_Received_Note Or InventryVchtype = VchType.Purchase_Order _
                Or InventryVchtype = VchType.ConvertOrderToSales Or InventryVchtype = VchType.ConvertOrderToPurchase Or InventryVchtype = VchType.Production Then

            End If
#End If

            ' A CashCreditOption of -1 is replaced by 1 whichever header field changed.
            If .CashCreditOption = -1 Then .CashCreditOption = 1

            If HeaderIndex = HeaderCurrencyCode_ChangeIndex Then
                ' Currency values come from the shared GlobalConstant fields, not from a control
                ' on this form.
                .CurrencyCode = GlobalConstant.tmpCurrencyCode
            End If
            If HeaderIndex = HeaderCurrencyRate_ChangeIndex Then
                .CurrencyRate = GlobalConstant.tmpCurrencyConRate
            End If
        End With
        Exit Sub
SobErr:
    End Sub

    Private Sub txtDateNepali_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Valid
        ' Only the date is copied here. loadChanges takes the value from TextDateBefore and also
        ' copies it into VchDualDate.
        loadChanges(HeaderDate_ChangeIndex)
    End Sub

    ''' <summary>
    ''' Entering a cell closes every floating grid editor, so none stays over another cell, and
    ''' shows the selection in silver; leaving the grid sets it back to white.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ListMaster.Visible = False
        txtGridQty.Visible = False
        txtGridUnit.Visible = False
        txtGridMC.Visible = False
        txtGridBin.Visible = False
        txtGridMode.Visible = False
        txtGridArea.Visible = False
        txtGridProcess.Visible = False
        txtLotNo.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' The selection colour goes back to white so no silver highlight stays while focus is
        ' outside the grid.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' As in the other voucher forms, the item list marks a grid-list pick and draws above the grid.
    ''' </summary>
    Private Sub ListMaster_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Text_GotFocus
        ListItemForInvVch = True
        ListMaster.BringToFront()
    End Sub

    Private Sub txtVchNo_Text_Validate(ByVal sender As Object) Handles txtVchNo.Text_Validate

        Dim tmpStringValues As String
        Dim tmpStr As String
        ' A blank number asks for confirmation. YesNoClick is set to 0 before the dialog, so if it
        ' is still 0 afterwards, focus returns to the box and EnterKey_NotValid is raised.
        If Trim(txtVchNo.TextBox1.Text) = "" Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Voucher Number is Blank. Do you want to Continue ?"
            frmMsgYesNo.cmdOk.Text = "Yes"
            frmMsgYesNo.cmdCancel.Text = "No"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                EnterKey_NotValid = True
                txtVchNo.Focus()
                Exit Sub
            End If

        End If
        tmpStr = txtVchNo.TextBox1.Text
        ' The number is padded exactly as loadChanges stores it, so the duplicate lookup compares
        ' like with like.
        tmpStr = tmpStr.PadLeft(20, " ")
        ' GetCheckDuplicateVch returns an empty string when the number is acceptable, and a
        ' message otherwise. ModVchCode is passed along with the series and voucher type.
        tmpStringValues = C_MS.GetCheckDuplicateVch(InventryVchtype, tmpSeriescode, tmpStr, ModVchCode, 0, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, False)

        If tmpStringValues <> "" Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = tmpStringValues
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Results 0 and 27 both send focus back to the voucher number box. Any other result
            ' accepts the number.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtVchNo.Focus()
                EnterKey_NotValid = True
                Exit Sub
            End If
        End If
        If ModVchCode = 0 Then

        End If
    End Sub

    Private Sub txtVchNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.Text_KeyDown
        ' F7 fills the box with the last voucher number that GetLastVchNo returns for the current
        ' series.
        If e.KeyCode = Keys.F7 Then
            txtVchNo.TextBox1.Text = C_MS.GetLastVchNo(tmpSeriescode)
        End If
    End Sub

End Class
