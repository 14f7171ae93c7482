' Validates and saves the parameter rows of an item's grid, and loads saved parameter rows back
' into it. The save handler counts the leading rows that have any of the five parameter cells
' filled and refuses more than one. It then checks each visible parameter cell for blanks and
' compares the main quantity label with MainQty. Only then does it call InsertGridChanges, set
' CompInfo.YesNoClick to 1 and close. The loader fills one grid row per VchItemParameterDetails
' record, then calls RecalculateGrid and numbers the row headers. CompInfo.YesNoClick is shared
' with the message forms and carries each dialog's answer back here.
Imports GALRAZO
Imports ADODB

Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form


    'Grid Index Declaration


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim FocusCol As String = ""
        Dim i As Integer
        Dim xTotalDefaultRow As Integer = 0
        Dim xEmptyRow As Integer = 0
        ' Counts rows from the top until the first row whose five parameter cells all compare
        ' equal to Nothing. Under VB's loose comparison an empty string also counts as empty.
        ' Example: rows 0 and 1 filled and row 2 empty gives a count of 2.
        For i = xEmptyRow To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing Then
                Exit For
            End If
            xTotalDefaultRow = xTotalDefaultRow + 1
        Next i
        ' Any count above one aborts the save with nothing written. A grid with zero or one filled
        ' row passes.
        If xTotalDefaultRow > 1 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Only One Row is Allowed."
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim r As Integer
        For r = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(r).Cells(0).Value = Nothing Then
                Exit For
            Else
            End If
        Next
        r = r - 1

        ' Validation covers the same leading filled rows and checks Param1 to Param5 in order. The
        ' first blank visible cell stops the pass or asks the user, so later cells in that row are
        ' checked only after earlier ones are accepted.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing Then
                Exit For
            End If
            ' Len of Nothing is 0, so a cell never given a value is blank here too. Hidden columns
            ' are skipped whatever they hold.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Visible = True Then
                ' A Predefine1 value of 1 makes a blank Param1 a hard error. The grid is focused
                ' on the offending cell so the user can fill it.
                If ConfigParam.Predefine1 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    ' DoEvents lets pending window messages run before the modal dialog opens.
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1)
                    Exit Sub
                Else
                    ' YesNoClick is reset before the dialog, so closing it without setting a value
                    ' counts as a refusal.
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.cmdOk.Text = "Ok"
                    frmMsgOkCancel.cmdCancel.Text = "Cancel"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    ' 0 and 27 are both treated as refusal. Any other value accepts the blank and
                    ' moves on to the next cell.
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1)
                        Exit Sub
                    End If
                End If

            End If
            ' Same rule for Param2, governed by Predefine2.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Visible = True Then
                If ConfigParam.Predefine2 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2)
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.cmdOk.Text = "Ok"
                    frmMsgOkCancel.cmdCancel.Text = "Cancel"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2)
                        Exit Sub
                    End If
                End If

            End If
            ' Same rule for Param3, governed by Predefine3.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Visible = True Then
                If ConfigParam.Predefine3 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3)
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.cmdOk.Text = "Ok"
                    frmMsgOkCancel.cmdCancel.Text = "Cancel"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3)
                        Exit Sub
                    End If
                End If

            End If
            ' Same rule for Param4, governed by Predefine4.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Visible = True Then
                If ConfigParam.Predefine4 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4)
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.cmdOk.Text = "Ok"
                    frmMsgOkCancel.cmdCancel.Text = "Cancel"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4)
                        Exit Sub
                    End If
                End If
            End If
            ' Same rule for Param5, governed by Predefine5.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Visible = True Then
                If ConfigParam.Predefine5 = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5)
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.cmdOk.Text = "Ok"
                    frmMsgOkCancel.cmdCancel.Text = "Cancel"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5)
                        Exit Sub
                    End If
                End If
            End If
        Next i
        ' The quantity match is checked only when MainQty is nonzero. CDbl raises an error if
        ' lblMainQty.Text is not numeric.
        If MainQty <> 0 Then
            ' Example: MainQty 10 and a label showing 8 shows the mismatch message.
            If CDbl(lblMainQty.Text) <> MainQty Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The save goes on only if the dialog leaves YesNoClick at a value other than 0 or
                ' 27.
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' The grid is written before YesNoClick is set to 1, so the caller sees 1 only after
        ' InsertGridChanges has returned.
        InsertGridChanges()
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the grid from saved parameter rows for the current FormID, Vchtype and ItemGridSrno.
    ''' Codes become display names, amounts and quantities are formatted, totals are recalculated
    ''' and rows are numbered.
    ''' </summary>
    Private Sub LoadDataAltR()
        Dim i As Integer
        Dim RsTmp As New ADODB.Recordset
        Dim sSql As String

        sSql = " select lotno,para1,para2,para3,para4,para5,mrp,saleprice1,saleprice2,saleprice3,trackingid,supplier, MainQty,AltQty,SubQty"
        ' FormID has its single quotes doubled so it can sit inside the quoted literal. Vchtype
        ' and ItemGridSrno are placed unquoted as numbers. Ordering by srno puts the rows back in
        ' their saved order.
        sSql = sSql & " from VchItemParameterDetails where FormID='" & Replace(FormID, "'", "''") & "' and Vchtype=" & Vchtype & " and ItemSrno=" & ItemGridSrno & " order by srno"

        i = 0
        RsTmp = C_EQ.RunTmpSqlQueryReturn(sSql, 1)
        ' If the query returns no records the loop is skipped and the grid keeps its current rows.
        ' RecalculateGrid and the header numbering still run.
        Do While Not RsTmp.EOF
            ' The row count is set to RecordCount on every pass. This sizes the grid to one row
            ' per record before row i is written, and repeating the same value changes nothing.
            KpGridW1.Grid.RowCount = RsTmp.RecordCount

            ' Each stored para field passes through C_MS.MasterParameterCode2Name before it is
            ' placed in its parameter column.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("para1").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para4").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para5").Value)

            ' Amounts are shown with 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)

            ' Each quantity uses its own configured decimal count: QtyDecimal, AltQtyDecimal and
            ' SubUnitDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsTmp.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsTmp.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsTmp.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value = RsTmp.Fields("lotno").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value = RsTmp.Fields("trackingid").Value
            ' Narration is not part of the query, so it starts empty on every loaded row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value = ""
            ' The supplier is converted with MasterCode2Name rather than the parameter conversion
            ' used above.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(RsTmp.Fields("supplier").Value)

            ' Advancing i together with MoveNext keeps grid row i matched to the i-th record in
            ' srno order.
            i = i + 1
            RsTmp.MoveNext()
        Loop
        RsTmp.Close()

        ' Recalculation runs once, after every row is filled, so it sees the complete loaded set.
        RecalculateGrid()


        Dim NewRow As DataGridViewRow
        ' Headers are 1-based: the row at index 0 shows "1" and index 4 shows "5".
        For Each NewRow In KpGridW1.Grid.Rows
            NewRow.HeaderCell.Value = String.Format("{0}", NewRow.Index + 1)
        Next
    End Sub
End Class
