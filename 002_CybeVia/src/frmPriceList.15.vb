' Saves the price lists typed into the serial-number and batch grids of the price list form into
' the DateWisePriceStracture table. Each save handler first refuses an empty grid and then asks
' the user to confirm. It then walks the grid rows, looking up an existing record for the same
' date, item, price type and serial or batch number. It updates that record if found and inserts a
' new one otherwise. Serial rows are stored with Type 2 and batch rows with Type 3, each keyed by
' its own date box, and a success message is followed by the tab's own Up handler.
Option Explicit On
Imports ADODB
Imports GALRAZO


Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form


    Private Sub cmdSaveTab2_Click(sender As Object, e As EventArgs) Handles cmdSaveTab2.Click
        ' A grid with no rows at all is rejected before any confirmation or database work, so
        ' nothing is written.
        If GridSerialNo.Grid.RowCount = 0 Then
            Application.DoEvents()
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "No Data Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If


        ' YesNoClick is reset before the dialog opens so that a value left over from an earlier
        ' prompt cannot count as a yes; closing the dialog without choosing leaves it at 0 and the
        ' save is abandoned.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save This Price List ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then Exit Sub

        Dim VarI As Integer = 0
        Dim sql As String = ""

        Dim RecordSet As ADODB.Recordset
        Dim RecordSetCheck As ADODB.Recordset

        Dim uidGUID As System.Guid
        uidGUID = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RecordSet = New ADODB.Recordset

        uidGUID = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RecordSetCheck = New ADODB.Recordset

        RecordSetCheck.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        For VarI = 0 To GridSerialNo.Grid.RowCount - 1
            ' The loop stops at the first row whose item code is empty, so a trailing blank entry
            ' row is skipped, but any filled rows below a blank one are not saved either.
            If GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemCode).Value = Nothing Then Exit For

            ' A record is identified by the date from txtDate2 (read as day-month text and
            ' converted with getLongDate), the item code, Type 2 and Parameter1 holding the serial
            ' number. Single quotes in the serial are doubled so it stays one SQL string literal;
            ' for example serial AB'1 becomes 'AB''1'. Appending "" turns an empty cell into an
            ' empty string.
            RecordSetCheck = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate2.TextBox1.Text, False)) & " and ItemCode = " & CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemCode).Value) & "  and Type = 2  and [Parameter1]  = '" & Replace(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SerialNo).Value & "", "'", "''") & "'  ", 0)
            ' RecordCount above zero chooses the update path; the update's WHERE clause uses the
            ' same four keys, so every matching record receives the new prices.
            If RecordSetCheck.RecordCount > 0 Then
                ' Only the item, group and the four price columns v1 to v4 are rewritten here;
                ' CompDiscount, CompMarkup and Parameter2 to Parameter5 keep their stored values.
                ' CLng and CDbl throw on a non-numeric cell, and rows handled before that point
                ' stay written.
                sql = "Update  DateWisePriceStracture set  [Type] = " & 2 & "  ,[ItemCode] = " & CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemCode).Value) & " ,[ItemGrp] = " & _
                               CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemGrp).Value) & " ,[v1] = " & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_MRP).Value) & " ,[v2] = " & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice1).Value) & " ,[v3] = " & _
                               CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice2).Value) & " ,[v4]=" & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice3).Value) & "   where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate2.TextBox1.Text, False)) & " and ItemCode = " & _
                               CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemCode).Value) & " and Type =2   and [Parameter1]  = '" & Replace(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SerialNo).Value & "", "'", "''") & "' "

                RecordSet = C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
            Else
                ' A new serial record gets VchType, PriceListType and v5 to v7 set to 0, while
                ' CompDiscount, CompMarkup and Parameter2 to Parameter5 are empty strings.
                ' Parameter1 carries the serial number so the lookup above finds this record on
                ' the next save.
                sql = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                sql = sql & " values ("
                sql = sql & 2 & ", " & CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemCode).Value) & "," & CLng(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_ItemGrp).Value) & "," &
                C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate2.TextBox1.Text, False)) & ",0 ,0 ," & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_MRP).Value) & "," & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice1).Value) & " ," & _
                CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice2).Value) & "," & CDbl(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SalePrice3).Value) & ",0,0,0 ,'','','" & Replace(GridSerialNo.Grid.Rows(VarI).Cells(GrdTag_S_SerialNo).Value & "", "'", "''") & "','','','',''"
                sql = sql & ")"
                RecordSet = C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
            End If
        Next

        Application.DoEvents()
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Serial No Wise Price list saved successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        ' Running the Up handler for the serial tab after the save lets that tab's view reflect
        ' what was just written.
        cmdTab2Up_Click(sender, e)
    End Sub

    Private Sub cmdSaveTab3_Click(sender As Object, e As EventArgs) Handles cmdSaveTab3.Click
        ' Same empty-grid guard as the serial tab, applied to the batch grid.
        If GridBatch.Grid.RowCount = 0 Then
            Application.DoEvents()
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "No Data Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If


        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save This Price List ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Only a yes answer continues; 0 or Escape leaves the database untouched.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then Exit Sub

        Dim VarI As Integer = 0
        Dim sql As String = ""

        Dim RecordSet As ADODB.Recordset
        Dim RecordSetCheck As ADODB.Recordset

        Dim uidGUID As System.Guid
        uidGUID = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RecordSet = New ADODB.Recordset

        uidGUID = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RecordSetCheck = New ADODB.Recordset

        RecordSetCheck.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        For VarI = 0 To GridBatch.Grid.RowCount - 1
            ' As with serials, the first row without an item code ends the batch loop.
            If GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemCode).Value = Nothing Then Exit For

            ' Batch records use Type 3, the date from txtDate3 and the batch number in Parameter1,
            ' so they never match serial records that share a date and item.
            RecordSetCheck = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate3.TextBox1.Text, False)) & " and ItemCode = " & CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemCode).Value) & "  and Type = 3  and [Parameter1]  = '" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_BatchNo).Value & "", "'", "''") & "'  ", 0)
            ' The update also writes the compound discount and markup text as quoted strings with
            ' their quotes doubled.
            If RecordSetCheck.RecordCount > 0 Then
                ' The update writes Type, item, group, v1 to v4, CompDiscount and CompMarkup.
                sql = "Update  DateWisePriceStracture set  [Type] = " & 3 & "  ,[ItemCode] = " & CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemCode).Value) & " ,[ItemGrp] = " & _
                               CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemGrp).Value) & " ,[v1] = " & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_MRP).Value) & " ,[v2] = " & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice1).Value) & " ,[v3] = " & _
                               CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice2).Value) & " ,[v4]=" & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice3).Value) & " ,[CompDiscount] = '" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_CompoundDiscount).Value & "", "'", "''") & "' ,[CompMarkup] = '" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_CompoundMarkup).Value & "", "'", "''") & "'   where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate3.TextBox1.Text, False)) & " and ItemCode = " & _
                               CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemCode).Value) & " and Type =3   and [Parameter1]  = '" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_BatchNo).Value & "", "'", "''") & "' "

                RecordSet = C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
            Else
                ' Unlike the serial insert, the batch insert fills CompDiscount and CompMarkup
                ' from the grid; VchType, PriceListType and v5 to v7 are 0 and Parameter2 to
                ' Parameter5 are empty.
                sql = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                sql = sql & " values ("
                sql = sql & 3 & ", " & CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemCode).Value) & "," & CLng(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_ItemGrp).Value) & "," &
                C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtDate3.TextBox1.Text, False)) & ",0 ,0 ," & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_MRP).Value) & "," & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice1).Value) & " ," & _
                CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice2).Value) & "," & CDbl(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_SalePrice3).Value) & ",0,0,0 ,'" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_CompoundDiscount).Value & "", "'", "''") & "','" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_CompoundMarkup).Value & "", "'", "''") & "','" & Replace(GridBatch.Grid.Rows(VarI).Cells(GrdTag_B_BatchNo).Value & "", "'", "''") & "','','','',''"
                sql = sql & ")"
                RecordSet = C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
            End If
        Next

        Application.DoEvents()
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Batch Wise Price list saved successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' After the message closes, the batch tab's Up handler runs with the same sender and event
        ' arguments.
        cmdTab3Up_Click(sender, e)
    End Sub

End Class
