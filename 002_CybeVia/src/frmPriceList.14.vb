' Saves the item-wise price list on tab 1 of the price-list form, one database row per grid row,
' in table DateWisePriceStracture. Each row's key is the entered date, the item code, Type 1, and
' the selected indexes of the price-type and price-list lists. The click handler first checks the
' grid is not empty and asks for confirmation through the shared Yes/No dialog, which reports back
' through CompInfo.YesNoClick. It then looks up each row's key and updates the match or inserts a
' new row. Finally it shows a confirmation and hands control to the tab's cmdTab1Up click handler.
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

#Region "tab_1"

    Private Sub cmdSaveTab1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTab1.Click


        If Me.GridItemWise.Grid.RowCount = 0 Then
            ' Lets pending UI messages run before the modal message box opens.
            System.Windows.Forms.Application.DoEvents()
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Warning !"
                .lblMsg.Text = "No Data Found."
                .ShowDialog(Me)
                ' frmMsgOk is used through its default instance, so disposing it here means the
                ' next use creates a fresh form.
                .Dispose()
            End With
            Exit Sub
        End If

        ' Reset before showing the dialog, so that closing it without a choice leaves 0 and
        ' cancels the save.
        CompInfo.YesNoClick = 0
        With frmMsgYesNo
            .MsgImg.Image = My.Resources.save
            .lblTitle.Text = "Save ?"
            .lblMsg.Text = "Do you want to save This Price List ?"
            .ShowDialog(Me)
            .Dispose()
        End With
        ' Both 0 and 27 abort without writing anything; any other value proceeds.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then Exit Sub

        Dim i As Integer
        Dim q2 As String
        Dim rs, rs1 As ADODB.Recordset
        Dim MQ As String = ""


        i = 0
        Dim g1 As Guid
        g1 = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rs1 = New ADODB.Recordset
        g1 = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        ' Rows are written one at a time with no enclosing transaction shown. If a CDbl conversion
        ' throws partway through, rows already written stay saved.
        For i = 0 To GridItemWise.Grid.RowCount - 1

            ' Stops at the first row with no item code, so any rows after a blank one are never
            ' saved. VB's loose comparison also treats an empty string as equal to Nothing here.
            If Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value = Nothing Then
                Exit For
            End If

            ' The lookup key must match the WHERE clause of the UPDATE below exactly, or a row
            ' could be inserted a second time. The date text is parsed as day-month, then
            ' converted by getLongDate into the stored numeric form.
            q2 = "SELECT *  FROM DateWisePriceStracture where Dated = " & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtDate1.TextBox1.Text)) & " and ItemCode = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & "  and Type =1 and [VchType]  = " & Me.LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & " "


            rs = GlobalConstant.C_EQ.RunSqlQueryReturn(q2, 0)


            ' An upsert: an existing row for this key is overwritten, otherwise a new one is
            ' inserted.
            If rs.RecordCount > 0 Then

                ' Only the exact text "Sales" takes the sales columns; any other price type stores
                ' purchase values in v2 and v3.
                If Me.LstPriceType1.TextBox1.Text = "Sales" Then
                    ' For sales, v1 holds MRP, v2 the sale price, v3 the minimum sales price and
                    ' v6 the notional field; v4 and v5 are zeroed. The three compound text columns
                    ' double any single quote, so a commission of 2'5 is stored from the literal
                    ' '2''5'. Appending "" turns a Nothing cell into an empty string.
                    MQ = "Update  DateWisePriceStracture set  [Type] = " & 1 & "  ,[ItemCode] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & " ,[ItemGrp] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value) & " ,[v1] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value) & " ,[v2] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value) & " ,[v3] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value) & " ,[v4]=0 ,[v5] = 0,[v6] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value) & ",[CompCommission] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value & "", "'", "''") & "' ,[CompDiscount] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value & "", "'", "''") & "' ,[CompMarkup] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value & "", "'", "''") & "'  where Dated = " & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtDate1.TextBox1.Text)) & " and ItemCode = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & " and Type =1  and [VchType]  = " & Me.LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & " "

                Else
                    ' Same key and columns as the sales update, but v2 takes the purchase price
                    ' and v3 the self-evaluation price.
                    MQ = "Update  DateWisePriceStracture set  [Type] = " & 1 & "  ,[ItemCode] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & " ,[ItemGrp] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value) & " ,[v1] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value) & " ,[v2] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value) & " ,[v3] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value) & " ,[v4]=0 ,[v5] = 0,[v6] = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value) & ",[CompCommission] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value & "", "'", "''") & "' ,[CompDiscount] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value & "", "'", "''") & "' ,[CompMarkup] = '" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value & "", "'", "''") & "'  where Dated = " & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtDate1.TextBox1.Text)) & " and ItemCode = " & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & " and Type =1  and [VchType]  = " & Me.LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & " "
                End If
                rs1 = GlobalConstant.C_EQ.RunSqlQueryExecute(MQ, 0, 0, "")

            Else
                If Me.LstPriceType1.TextBox1.Text = "Sales" Then
                    ' The column order must stay in step with the values appended below: type,
                    ' item, group, date, the two list indexes, v1 to v6, the three compound texts,
                    ' then Parameter1 to Parameter5.
                    MQ = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,[CompCommission]  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                    MQ = MQ & " values ("
                    MQ = MQ & "" & 1 & ", "
                    ' An item code cell holding 1001 is written unquoted as 1001; text that is not
                    ' numeric makes CDbl throw.
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & ","
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value) & ","
                    MQ = MQ & "" & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtDate1.TextBox1.Text)) & ","
                    MQ = MQ & "" & Me.LstPriceType1.ListBox1.SelectedIndex & " ,"
                    MQ = MQ & "" & Me.LstPriceList1.ListBox1.SelectedIndex & " ,"
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value) & ","
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value) & " ,"
                    ' The literal 0,0 fills v4 and v5.
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value) & ",0,0,"
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value) & ",'"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value & "", "'", "''") & "' ,'"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value & "", "'", "''") & "','"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value & "", "'", "''") & "',"
                    ' A new row gets empty strings in Parameter1 to Parameter5; updates leave
                    ' these columns untouched.
                    MQ = MQ & "'','','','',''"
                    MQ = MQ & ")"
                    rs1 = GlobalConstant.C_EQ.RunSqlQueryExecute(MQ, 0, 0, "")
                Else
                    ' Insert for non-sales price types; it differs from the sales insert only in
                    ' the v2 and v3 sources.
                    MQ = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,[CompCommission]  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                    MQ = MQ & " values ("
                    MQ = MQ & "" & 1 & ", "
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & ","
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value) & ","
                    MQ = MQ & "" & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtDate1.TextBox1.Text)) & ","
                    MQ = MQ & "" & Me.LstPriceType1.ListBox1.SelectedIndex & " ,"
                    MQ = MQ & "" & Me.LstPriceList1.ListBox1.SelectedIndex & " ,"
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value) & ","
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value) & " ,"
                    ' v3 takes the self-evaluation price, followed by zeros for v4 and v5.
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value) & ",0,0,"
                    MQ = MQ & "" & CDbl(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value) & ",'"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value & "", "'", "''") & "' ,'"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value & "", "'", "''") & "','"
                    MQ = MQ & "" & Replace(Me.GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value & "", "'", "''") & "',"
                    MQ = MQ & "'','','','',''"
                    MQ = MQ & ")"
                    rs1 = GlobalConstant.C_EQ.RunSqlQueryExecute(MQ, 0, 0, "")
                End If
            End If
        Next
        System.Windows.Forms.Application.DoEvents()
        With frmMsgOk
            ' Shown only after every row up to the first blank item code has been written.
            .MsgImg.Image = My.Resources.smile
            .lblTitle.Text = "Invalid Data !"
            .lblMsg.Text = "Item Wise Price list saved successfully."
            .ShowDialog(Me)
            .Dispose()
        End With

        ' Passes the original sender and event args to the cmdTab1Up click handler once the save
        ' is finished.
        cmdTab1Up_Click(sender, e)


    End Sub

#End Region

    Private Sub LstItemRange1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstItemRange1.Load

    End Sub
End Class
