' Manages the rows of the KpGridW1 grid, one per tracked unit of a finished-goods item, and fills
' each row's TrackID and AutoNumber cells according to the
' ConfInventoryVij.udtInvWorkOrderDet.BasedOn mode. The txtLotNarration box overlays a grid cell:
' Enter writes its text into that cell, then fills the row's parameters and prices from the newest
' in-stock itemparameterdetails record for that lot. Empty default cells are then filled and focus
' moves to the next visible cell, the next row or Save. The form-level fields TrackID, AutoNo,
' FormID, ItemGridSrno, ItemCode, SupplierCode and MainQty are shared by these methods. AutoNo
' changes here only in FormWise mode, and every mode copies it into the row. The quit and close
' handlers use the shared CompInfo.YesNoClick value to decide whether to close.
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a tracking ID and the AutoNo field into the current row, so a current row must exist.
    ''' If BasedOn matches no branch, nothing is written. prefix and AutonumberWidth are only read,
    ''' and only the AutoNumber branch reads them.
    ''' </summary>
    Private Sub AutugenrateTrackingID(ByRef prefix As String, ByRef AutonumberWidth As Int32)

' AutoNumber mode jumps back here when its ID clashes. That reruns the whole method, so the alias
' lookup and branch choice are redone on each retry.
GenerateTrackingID:
        Dim BasicTrackingID As String = ""
        ' The item alias is appended after TrackID in PerPurchase mode and in the single-parameter
        ' modes. The Param1ParamN modes do not use it.
        BasicTrackingID = C_MS.MasterCode2Alias(ItemCode)
        If ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedPerForm Then
            ' PerForm mode copies the form-level TrackID unchanged, so every row filled in this
            ' mode gets the same ID.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = TrackID
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedPerPurchase Then
            ' Mid(x, 1, 25) keeps at most the first 25 characters. For example, TrackID "T0001"
            ' and alias "SHIRT" give "T0001SHIRT".
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackID & "" & BasicTrackingID, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Based Then

            Dim TrackingID1 As String = ""
            TrackingID1 &= TrackID
            TrackingID1 &= BasicTrackingID

            ' The parameter is appended only when its column is visible; a hidden column adds
            ' nothing. For example, "T0001" + "SHIRT" + Param1 "RED" gives "T0001SHIRTRED", cut to
            ' 25 characters.
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                TrackingID1 &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackingID1, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam2Based Then

            Dim TrackingID2 As String = ""
            TrackingID2 &= TrackID
            TrackingID2 &= BasicTrackingID

            ' Same pattern as the Param1 mode, but using the Param2 column.
            If KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True Then
                TrackingID2 &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackingID2, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam3Based Then

            Dim TrackingID3 As String = ""
            TrackingID3 &= TrackID
            TrackingID3 &= BasicTrackingID

            ' Same pattern as the Param1 mode, but using the Param3 column.
            If KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True Then
                TrackingID3 &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackingID3, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam4Based Then

            Dim TrackingID4 As String = ""
            TrackingID4 &= TrackID
            TrackingID4 &= BasicTrackingID

            ' Same pattern as the Param1 mode, but using the Param4 column.
            If KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True Then
                TrackingID4 &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackingID4, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam5Based Then

            Dim TrackingID5 As String = ""
            TrackingID5 &= TrackID
            TrackingID5 &= BasicTrackingID

            ' Same pattern as the Param1 mode, but using the Param5 column.
            If KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True Then
                TrackingID5 &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(TrackingID5, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param2Based Then

            ' The two-parameter modes leave out the item alias: TrackID, then Param1, then the
            ' second parameter, each only if its column is visible. For example, "T0001" + "RED" +
            ' "XL" gives "T0001REDXL", cut to 25 characters.
            Dim Shortkey As String = ""
            Shortkey &= TrackID
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            End If

            If KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(Shortkey, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param3Based Then

            Dim Shortkey As String = ""
            Shortkey &= TrackID
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            End If

            If KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(Shortkey, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param4Based Then

            Dim Shortkey As String = ""
            Shortkey &= TrackID
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            End If

            If KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(Shortkey, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo


        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param5Based Then

            Dim Shortkey As String = ""
            Shortkey &= TrackID
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            End If

            If KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True Then
                Shortkey &= KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Mid(Shortkey, 1, 25)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo


        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.LotNoBased Then

            ' LotNoBased mode copies the row's own lot number cell as the ID, with no 25-character
            ' cut.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo

        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.AutoNumber Then

            Dim Characters As Char()
            Dim Numerals As Char()
            Dim _random As New Random
            Dim autonum As String = String.Empty


            ' The random part is drawn from these 36 characters: 26 capital letters and 10 digits.
            Characters = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
            Numerals = "0123456789".ToCharArray

            ' Builds width minus prefix length random characters; for example, prefix "FG" with
            ' width 10 gives 8 random characters and a 10-character ID. Each pass appends a
            ' character only half the time, so the loop ends on length, not on a pass count. If
            ' the width is not above the prefix length, nothing is appended and the ID is the
            ' prefix alone.
            While (autonum.Length < (AutonumberWidth - Len(prefix)))

                If (_random.Next(0, 2) = 0) Then
                    autonum = autonum & (Characters(_random.Next(0, Characters.Length)))

                End If
            End While

            ' The prefix goes in front of the random part. This branch does not change AutoNo, so
            ' the row gets its current value.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = prefix & autonum
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo
            ' Rows whose Param1 is empty are not compared. Later rows are compared to row i only
            ' up to the first empty TrackID. Any match involving the current row forces a new
            ' ID for the current row.
            For i As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1
                If Not (KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing) Then
                    For K As Int32 = i + 1 To KpGridW1.Grid.Rows.Count - 1
                        If KpGridW1.Grid.Rows(K).Cells(GrdTag_TrackID).Value = Nothing Then
                            Exit For
                        End If
                        If (i = KpGridW1.Grid.CurrentRow.Index OrElse K = KpGridW1.Grid.CurrentRow.Index) AndAlso _
                            KpGridW1.Grid.Rows(K).Cells(GrdTag_TrackID).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value Then
                            GoTo GenerateTrackingID
                        End If
                    Next
                End If
            Next

                ' This second check looks up the saved FGParameterDetails table through
                ' RunSqlQueryReturn. A row with the same TrackingID from any form forces a new ID.
                ' Single quotes are doubled so an ID containing ' still makes a valid SQL literal.
                Dim SqlQuery As String = "select top 1 TrackingID from FGParameterDetails " & _
                                         " where TrackingID='" & Replace(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value & "", "'", "''") & "' "

                Dim RsResult As New ADODB.Recordset

                RsResult = C_EQ.RunSqlQueryReturn(SqlQuery, 1)
                If RsResult.RecordCount > 0 Then
                    GoTo GenerateTrackingID
                End If

                ' This third check uses the temporary store through RunTmpSqlQueryReturn. It looks
                ' only at this FormID and skips rows whose ItemSrno equals ItemGridSrno, so IDs
                ' held by the current item's own rows there do not count as clashes.
                SqlQuery = "select top 1 TrackingID from FGParameterDetails " & _
                           " where FormID = '" & Replace(FormID & "", "'", "''") & "' " & _
                           "and  ItemSrno <> " & ItemGridSrno & "  " & _
                           "and TrackingID='" & Replace(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value & "", "'", "''") & "' "
                RsResult = C_EQ.RunTmpSqlQueryReturn(SqlQuery, 1)
                If RsResult.RecordCount > 0 Then
                    GoTo GenerateTrackingID
                End If


        ElseIf ConfInventoryVij.udtInvWorkOrderDet.BasedOn = ENUM_TRACKINGNO_BASEDON.FormWise Then
            ' FormWise mode sets the next AutoNo one above the larger of two maxima: the temporary
            ' rows for this FormID and all saved rows. For example, 12 and 40 give AutoNo 41 and
            ' TrackID 100041. A null maximum leaves 0, so with no rows anywhere AutoNo becomes 1
            ' and TrackID 100001.
            Dim result As Int32 = 0
            Dim Result1 As Int32 = 0
            Dim SqlQuery As String = ""
            Dim sqlRst As New ADODB.Recordset
            SqlQuery = "select max(AutoNo) as mm from FGParameterDetails " & _
                            " where FormID = '" & Replace(FormID & "", "'", "''") & "'   "
            sqlRst = C_EQ.RunTmpSqlQueryReturn(SqlQuery, 1)
            If sqlRst.RecordCount > 0 Then
                If Not (IsDBNull(sqlRst.Fields("mm").Value)) Then
                    result = Val(sqlRst.Fields("mm").Value)
                End If
            End If

            SqlQuery = "select max(AutoNo) as mm from FGParameterDetails "
            sqlRst = C_EQ.RunSqlQueryReturn(SqlQuery, 1)
            If sqlRst.RecordCount > 0 Then
                If Not (IsDBNull(sqlRst.Fields("mm").Value)) Then
                    Result1 = Val(sqlRst.Fields("mm").Value)
                End If
            End If

            ' On a tie the else branch runs, which gives the same value.
            If result > Result1 Then
                AutoNo = result + 1
            Else
                AutoNo = Result1 + 1
            End If
            ' The ID is the number 100000 + AutoNo, not a string. The AutoNo field itself is
            ' updated, so later rows filled in other modes copy this new value.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = (100000 + AutoNo)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = AutoNo
        End If
        ' DoEvents processes pending window messages, so the grid repaints with the new values.
        ' Other queued event handlers may also run at this point.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Wired to cmdQuit. YesNoClick is cleared before the dialog opens, so a value left from an
    ''' earlier prompt cannot close the form; only a value of 1 after the dialog closes it. The
    ''' dialog is disposed after each use.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 1 Then
            ' Cleared after reading so the next prompt starts from 0.
            CompInfo.YesNoClick = 0
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes at once with no confirmation, and clears YesNoClick so nothing stale is left for
    ''' later prompts.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        CompInfo.YesNoClick = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape returns without hiding the box or writing its text. Enter commits the text as the lot
    ''' number. Other keys pass through untouched.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Stops the Enter key from reaching the text box and the grid's own Enter handling.
            e.SuppressKeyPress = True
            e.Handled = True

            ' Sets the shared CompInfo.EnterKey_NotValid flag to True; this handler never resets
            ' it.
            CompInfo.EnterKey_NotValid = True

            ' PrevIndex becomes the first visible column to the right of the current one. If there
            ' is none, PrevIndex stays at the current column and i ends at ColumnCount.
            Dim PrevIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim ChkIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            Dim i As Int32

            For i = ChkIndex To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    PrevIndex = i
                    Exit For
                End If
            Next

            ' CurrentCell has not moved yet, so the text goes into the cell the box was editing.
            txtLotNarration.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text

            ' TOP 1 with ORDER BY vchcode DESC picks the newest in-stock record for the lot, so
            ' the loop below runs at most once. If no record matches, the parameter and price
            ' cells keep their values.
            Dim SqlQuery As String = "select top 1  para1,para2,para3,para4,para5,mrp,saleprice1,saleprice2,saleprice3" & _
                        " from itemparameterdetails where mainqty>0 and lotno = '" & _
                       Replace(txtLotNarration.TextBox1.Text & "", "'", "''") & "' order by vchcode desc "

            Dim RsResult As New ADODB.Recordset
            RsResult = C_EQ.RunSqlQueryReturn(SqlQuery, 1)
            If RsResult.RecordCount > 0 Then

                Do While Not (RsResult.EOF())
                    ' Stored parameter codes are turned into display names before they go into the
                    ' grid.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsResult.Fields("Para1").Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsResult.Fields("Para2").Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsResult.Fields("Para3").Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsResult.Fields("Para4").Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsResult.Fields("Para5").Value)

                    ' Prices are formatted to 2 decimals.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsResult.Fields("MRP").Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsResult.Fields("SalePrice1").Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsResult.Fields("SalePrice2").Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsResult.Fields("SalePrice3").Value, 2)
                    RsResult.MoveNext()
                Loop

            End If

            ' Defaults fill only empty cells, so values entered earlier are kept.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = TrackID
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(SupplierCode)
            End If

            ' Quantities default to the remainder still to assign: the expected total minus the
            ' label's value. For example, MainQty 100 with lblMainQty "60" gives 40. The label
            ' text is converted implicitly. Alt and sub quantities are set only when MainQty was
            ' empty, then the row is recalculated as if MainQty had been edited.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                GridCellEditCalculate(GrdTag_MainQty)
            End If

            ' And binds tighter than Or, so focus moves to column i when the current column
            ' differs from PrevIndex and is not 85, or when PrevIndex is above 85. PrevIndex
            ' equals the current column only when no visible column lies to its right, so the else
            ' path handles the row's last visible cell and column 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> PrevIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or _
                PrevIndex > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' On the last row focus goes to Save. Otherwise it goes to the first visible
                ' column of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            PrevIndex = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(PrevIndex)
                    KpGridW1.Focus()
                    ' If that next-row cell is empty and lblMainQty equals MainQty, meaning the
                    ' full quantity is assigned, focus moves on to Save instead. And evaluates
                    ' both sides.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And _
                        (lblMainQty.Text = CDbl(MainQty)) = True Then
                        cmdSave.Focus()
                    End If
                End If
            End If
            ' Runs after every Enter, whichever way focus moved.
            RecalculateGrid()
        End If

    End Sub

    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        ' Losing focus hides the box without writing its text to the cell; only Enter commits it.
        txtLotNarration.Visible = False
    End Sub

End Class
