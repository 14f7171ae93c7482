' Configures and fills the outgoing parameter grid for one item line of a sale voucher.
' GridColumnSetting reads the 'Parameter_Out' rows of the columnconfig table to set KpGridW1's
' column widths, header height and font. It then gives the width of hidden parameter columns to
' the visible ones and always hides the three sale-price columns. LoadGridModify reads the
' VchItemParameterDetails rows saved for the current form, item line, item code and voucher, and
' writes one grid row per record. It relies on the grid already having those columns and enough
' rows.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports AxWBCXCLib
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Management
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each config row's tagname picks the setting its width value drives, so the order of the rows
    ''' and which tags exist decide the final layout. Tags that match no branch are ignored.
    ''' </summary>
    Private Sub GridColumnSetting()


        ' These defaults stay in force when no config row overrides them: 9 point, bold.
        Dim FontSize As Single = 9
        Dim FontType As String = "BOLD"

        Dim RsP As New ADODB.Recordset

        ' Only rows of type 'Parameter_Out' are read. Each row has one width value, and its
        ' tagname says what that value means.
        RsP = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Out'", 1)
        Do While RsP.EOF = False
            ' Val turns the stored value into a number, and text that is not numeric gives 0. A
            ' stored width of 0 therefore shrinks the column rather than leaving it unchanged.
            If RsP.Fields("tagname").Value = "Grid_Width_Out" Then
                KpGridW1.Width = Val(RsP.Fields("width").Value)

            ElseIf RsP.Fields("tagname").Value = "Grid_Font_Type" Then
                ' The Width value works as a flag here: 0 means bold and any other value means
                ' regular.
                If RsP.Fields("Width").Value = 0 Then
                    FontType = "BOLD"
                Else
                    FontType = "REGULAR"
                End If
            ElseIf RsP.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A size is taken only when it is positive, so a blank or 0 value keeps the 9
                ' point default.
                If Val(RsP.Fields("Width").Value) > 0 Then FontSize = Val(RsP.Fields("Width").Value)
            ElseIf RsP.Fields("tagname").Value = "Grid_Font_Size" Then
                KpGridW1.Grid.ColumnHeadersHeight = Val(RsP.Fields("Width").Value)
            ElseIf RsP.Fields("tagname").Value = "Grid_Header_Height_Out" Then
                ' The header height comes from its own tag, separate from the column widths.
                KpGridW1.Grid.ColumnHeadersHeight = Val(RsP.Fields("Width").Value)

            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Batch" Then
                ' Each GrdTag_P_Out_* tag sets the width of the one column whose index constant
                ' matches it.
                KpGridW1.Grid.Columns(GrdTag_Batch).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_BCN_Manual" Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Price" Then
                ' The Price and Amount tags size the GrdPrice and GrdAmount columns.
                ' LoadGridModify fills these columns from the V4 and V3 fields.
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Supplier" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_Narration" Then
                KpGridW1.Grid.Columns(GrdTag_Narration).Width = Val(RsP.Fields("width").Value)
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_LOTNo" Then
                ' For the LOTNo and BCN tags the stored value is not used. The column gets a width
                ' of 100 whenever the tag row exists.
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
            ElseIf RsP.Fields("tagname").Value = "GrdTag_P_Out_BCN" Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = 100


            End If
            RsP.MoveNext()
        Loop
        ' The font is built only after the loop, so the settings from the last matching rows win
        ' whatever order the rows come in.
        RsP.Close()
        If FontType = "BOLD" Then
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
        ElseIf FontType = "REGULAR" Then
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
        End If


        ' The width of parameter columns that are hidden (within ConfigNoOfParaDefine) is
        ' collected so it can be shared among the item's parameter columns.
        Dim Remaining As Integer = 0
        Dim FirstColumnIndex As Integer = 0
        For i As Integer = 0 To ConfigNoOfParaDefine - 1


            ' Only hidden columns add to Remaining; visible ones keep their width.
            If KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = False Then
                If FirstColumnIndex = 0 Then FirstColumnIndex = i
                Remaining = Remaining + KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width
            End If

        Next i


        ' Remaining is split equally among the first ItemNoOfParaDefine parameter columns. For
        ' example, hidden widths of 60 and 80 give 140, and with three item parameters each gets
        ' 46.67 more, so 100 becomes about 147 once stored as an integer width. When
        ' ItemNoOfParaDefine is 0 the loop does not run, so no division happens.
        For i As Integer = 0 To ItemNoOfParaDefine - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width + Remaining / ItemNoOfParaDefine
        Next

        ' The sale-price columns are zeroed and hidden after the config loop, which overrides any
        ' width set for them above. LoadGridModify still writes their values.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 0
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 0
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 0

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False


    End Sub
    ''' <summary>
    ''' Copies the stored parameter records of the current item line into the grid, starting at row
    ''' 0 and following the query's row order.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)

        Dim RowIndex As Integer
        Dim Rs As New ADODB.Recordset
        Dim BatchNo As String


        Dim LotNo As String
        Dim BCN_Manual As String

        ' FormID goes into the SQL with its single quotes doubled so it stays inside the literal.
        ' ItemGridSrno, ItemCode and tmpVchCode are placed in the SQL unquoted as numbers.
        Rs = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM VchItemParameterDetails " & _
                                        " where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & Me.ItemGridSrno & _
                                        "  and ItemCode = " & Me.ItemCode & " and  vchcode = " & Me.tmpVchCode & _
                                        "  ", 1)
        ' Rows are written from index 0 in the order the query returns them. The grid must already
        ' hold at least as many rows as there are records.
        RowIndex = 0

        Do While Rs.EOF = False


            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value = Rs.Fields("BatchNo").Value
            ' Dates are shown as day-month-year text, for example 05-03-2024, and are no longer
            ' date values in the cell.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_ExpDate).Value = Format(Rs.Fields("ExpDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_ManufDate).Value = Format(Rs.Fields("MfgDated").Value, "dd-MM-yyyy")

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN_Manual).Value = Rs.Fields("BCN").Value
            ' Para1 to Para5 hold stored codes that are turned into display names before being
            ' shown.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para1").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para2").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para3").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para4").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para5").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Date).Value = Format(Rs.Fields("Dated").Value, "dd-MM-yyyy")
            ' Money fields use the currency format with 2 decimals.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("SalePrice3").Value, 2)

            ' Each quantity uses its own decimal setting from ConfInventoryVij: main, alternate or
            ' sub unit.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Rs.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(Rs.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(Rs.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("ListPrice").Value, 2)
            ' Discount and markup go through the quantity formatter with the item discount decimal
            ' count, not the currency format.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(Rs.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(Rs.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("Amount").Value, 2)

            ' The grid's price and amount columns come from the generic V4 and V3 fields, not from
            ' MainPrice or Amount.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("V4").Value, 2)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(Rs.Fields("V3").Value, 2)
            ' Supplier is stored as a master code and shown by its name.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(Rs.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Narration).Value = Rs.Fields("Narration").Value
            ' The one BCN field fills both the manual BCN column and the BCN column.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value = Rs.Fields("BCN").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_LotNumber).Value = Rs.Fields("LotNo").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_TrackingNo).Value = Rs.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_HSNNo).Value = Rs.Fields("HSNNo").Value

            ' These locals take the row's lot, batch and barcode values and are blanked when the
            ' matching column is hidden.
            LotNo = Rs.Fields("LotNo").Value
            BatchNo = Rs.Fields("BatchNo").Value
            BCN_Manual = Rs.Fields("BCN").Value
            If Not (KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible) Then
                LotNo = ""
            End If
            If Not (KpGridW1.Grid.Columns(GrdTag_BCN).Visible) Then
                BCN_Manual = ""
            End If

            If Not (KpGridW1.Grid.Columns(GrdTag_Batch).Visible) Then
                BatchNo = ""
            End If


            ' RowIndex moves with the recordset, so record n lands in grid row n.
            RowIndex = RowIndex + 1
            Rs.MoveNext()
        Loop
        ' The recordset is closed once every record has been copied.
        Rs.Close()


    End Sub

End Class
