' Handles three price-list actions on the form. The first writes the MRP grid to
' DateWisePriceStracture: for each row it looks for a record with the same date, item, type 5 and
' MRP, updates that record if found, and inserts one otherwise. The other two refill the item-wise
' grid, either from the item's master1 record or from a stored type-1 price record chosen by the
' selected voucher type and price list. Each action waits for the shared yes/no dialog, which
' reports its answer through CompInfo.YesNoClick.
Imports System.Drawing.Drawing2D
Imports GALRAZO

Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the MRP-wise grid as type-5 rows in DateWisePriceStracture for the date typed in
    ''' txtDate5, then hands control to cmdTab5Up_Click.
    ''' </summary>
    Private Sub cmdSaveTab5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTab5.Click

        ' An empty grid is reported before the confirmation dialog is shown, so the user is never
        ' asked to save nothing.
        If GridMRP.Grid.RowCount = 0 Then
            ' DoEvents processes pending window messages before the modal dialog takes over.
            Application.DoEvents()
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "No Data Found."
            frmMsgOk.ShowDialog(Me)
            ' The default form instance is disposed after each use, so the next reference to
            ' frmMsgOk gets a new instance with fresh labels.
            frmMsgOk.Dispose()
            Exit Sub
        End If


        ' YesNoClick is reset first so an answer left over from an earlier dialog is not read as
        ' this one; 0 or Escape afterwards means cancel, and any other value goes on to save.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save This Price List ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then Exit Sub

        Dim i As Integer
        Dim SqlString As String
        i = 0
        SqlString = ""

        Dim MyRec1 As ADODB.Recordset
        Dim MyRec As ADODB.Recordset
        MyRec = New ADODB.Recordset
        MyRec1 = New ADODB.Recordset
        MyRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        For i = 0 To GridMRP.Grid.RowCount - 1

            ' Rows are read in order and the loop stops at the first row whose item code cell is
            ' empty; rows below that one are never saved.
            If GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemCode).Value = Nothing Then Exit For

            ' The lookup key is date plus item code plus type 5 plus MRP (V1). One item on one
            ' date can hold several rows: MRP 100 and MRP 120 are stored separately, and saving
            ' MRP 100 again updates the first of them.
            MyRec1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture " & _
                                                                  "where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate5.TextBox1.Text, False)) & _
                                                                     " and ItemCode = " & CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemCode).Value) & _
                                                                     "  and Type = " & 5 & "  and [V1]  = " & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_MRP).Value) & _
                                                                     "  ", 0)

            ' A match is updated in place. The key columns are rewritten with their existing
            ' values, so only v2 to v4 (sale prices 1 to 3) actually change.
            If MyRec1.RecordCount > 0 Then
                SqlString = "Update  DateWisePriceStracture set  [Type] = " & 5 & " " & _
                                      " ,[ItemCode] = " & CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemCode).Value) & _
                                      " ,[ItemGrp] = " & CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemGrp).Value) & _
                                      " ,[v1] = " & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_MRP).Value) & _
                                      " ,[v2] = " & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice1).Value) & _
                                      " ,[v3] = " & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice2).Value) & _
                                      " ,[v4]=" & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice3).Value) & "" & _
                                      "   where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate5.TextBox1.Text, False)) & " and ItemCode = " & _
                                      CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemCode).Value) & " and Type =" & _
                                      5 & "   and [v1]  = " & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_MRP).Value) & " "

                MyRec = C_EQ.RunSqlQueryExecute(SqlString, 0, 0, "")
            Else
                ' A new row gets VchType and PriceListType 0, zeros for v5 to v7, and empty
                ' strings for CompDiscount, CompMarkup and Parameter1 to Parameter5. The 20 values
                ' line up one-to-one with the 20 listed columns.
                SqlString = "Insert into DateWisePriceStracture  " & _
                               "([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                SqlString = SqlString & " values ("
                SqlString = SqlString & "" & 5 & ", " & _
                                            "" & CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemCode).Value) & "," & _
                                            "" & CLng(GridMRP.Grid.Rows(i).Cells(GrdTag_M_ItemGrp).Value) & "," & _
                                            "" & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate5.TextBox1.Text, False)) & ",0 ,0 ," & _
                                            "" & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_MRP).Value) & "," & _
                                            "" & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice1).Value) & " ," & _
                                            "" & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice2).Value) & "," & _
                                            "" & CDbl(GridMRP.Grid.Rows(i).Cells(GrdTag_M_SalePrice3).Value) & "," & _
                                            "0,0,0 ,'','','','','','',''"
                SqlString = SqlString & ")"
                MyRec = C_EQ.RunSqlQueryExecute(SqlString, 0, 0, "")
            End If

        Next

        ' Reached after every row has been processed; each statement was sent to the database
        ' separately inside the loop.
        Application.DoEvents()
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "MRP Wise Price list saved successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        ' Passes the original sender and event args on to the tab's up handler once the save is
        ' finished.
        cmdTab5Up_Click(sender, e)

    End Sub

    ''' <summary>
    ''' After confirmation, overwrites the price cells of each item-wise grid row with values from
    ''' that item's master1 record (mastertype 6).
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Overwrite ?"
        frmMsgYesNo.lblMsg.Text = "Do You Really Want to Overwrite Item Prices ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then Exit Sub

        Dim i As Integer
        Dim MyRec As ADODB.Recordset
        Dim sqlstring As String
        For i = 0 To GridItemWise.Grid.RowCount - 1
            ' Filters on the row's item code. If more than one record comes back, each one is
            ' written into the same grid row, so the last record read wins.
            sqlstring = "select code,name,parentgrp,v25,V16,V19,V20,V21,V17,V22,V23,V24,V31,V28,V29,V30 from master1 where  mastertype=" & 6 & _
                                   " and code=" & CLng(GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & _
                                   " order by name"
            MyRec = New ADODB.Recordset
            MyRec = C_EQ.RunSqlQueryReturn(sqlstring, 1)

            If MyRec.RecordCount > 0 Then
                While MyRec.EOF = False
                    ' MRP comes from V25 and is formatted to 2 decimals, like every price cell
                    ' filled here.
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v25").Value), 2)

                    ' V16 chooses which stored column pair supplies the sale and minimum sale
                    ' price. For example, V16 = 1 gives V20 and V29. Any value other than 0, 1 or
                    ' 2 leaves both cells unchanged.
                    If MyRec.Fields("V16").Value = 0 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V19").Value), 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V28").Value), 2)
                    ElseIf MyRec.Fields("V16").Value = 1 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V20").Value), 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V29").Value), 2)
                    ElseIf MyRec.Fields("V16").Value = 2 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V21").Value), 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V30").Value), 2)
                    End If

                    ' V17 chooses the purchase price column in the same way: 0 gives V22, 1 gives
                    ' V23 and 2 gives V24. Other values leave the cell unchanged.
                    If MyRec.Fields("V17").Value = 0 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V22").Value), 2)
                    ElseIf MyRec.Fields("V17").Value = 1 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V23").Value), 2)
                    ElseIf MyRec.Fields("V17").Value = 2 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V24").Value), 2)
                    End If

                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("V31").Value), 2)

                    ' Discount, markup and commission are set to plain 0 here, unlike Button10's
                    ' "0+0+0+0+0" style defaults.
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = 0
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = 0
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = 0

                    MyRec.MoveNext()
                End While
            End If

        Next

    End Sub

    ''' <summary>
    ''' After confirmation, refills each item-wise grid row from a type-1 DateWisePriceStracture
    ''' record matching the item and the two selected list positions.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Overwrite ?"
        frmMsgYesNo.lblMsg.Text = "Do You Really Want to Overwrite Item Prices ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then Exit Sub

        Dim i As Integer
        Dim MyRec As ADODB.Recordset
        For i = 0 To GridItemWise.Grid.RowCount - 1

            MyRec = New ADODB.Recordset
            ' The list indexes are compared directly with VchType and PriceListType. SelectedIndex
            ' is -1 when nothing is selected, and that -1 goes into the query unchanged. "top 1"
            ' keeps a single matching record per item.
            MyRec = C_EQ.RunSqlQueryReturn("SELECT  distinct top 1 *  FROM DateWisePriceStracture " & _
                                                                  "where ItemCode = " & CLng(GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value) & _
                                                                     "  and Type =" & 1 & " and [VchType]  = " & LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & " ", 0)
            If MyRec.RecordCount > 0 Then

                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v1").Value), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v2").Value), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v3").Value), 2)
                ' Purchase price reuses v2 and self-evaluation price reuses v3, so they mirror the
                ' sale and minimum sale prices.
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v2").Value), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v3").Value), 2)
                ' CompDiscount, CompMarkup and CompCommission are copied as stored, without
                ' currency formatting.
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = MyRec.Fields("CompDiscount").Value
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = MyRec.Fields("CompMarkup").Value
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(MyRec.Fields("v6").Value), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = MyRec.Fields("CompCommission").Value

            Else
                ' With no stored record every price becomes 0.00. Discount and markup get a
                ' five-part "0+0+0+0+0" string and commission a three-part "0+0+0" string.
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = "0+0+0+0+0"
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = "0+0+0+0+0"
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(0), 2)
                GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = "0+0+0"
            End If
        Next

    End Sub

    Private Sub LstItemName4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstItemName4.Load

    End Sub
End Class
