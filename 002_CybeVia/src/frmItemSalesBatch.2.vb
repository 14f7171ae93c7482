' Reads the saved layout for the 'Batch_Out' grid from the columnconfig table and applies it to
' KpGridW1. Each row is recognised by its tagname, and its value is always read from the width
' field, even when the setting is a font style, font size or header height. Widths and header
' height are set as rows arrive. Font size and style are only gathered during the loop and applied
' once the recordset is closed, so the font does not depend on row order. Rows with a tagname not
' listed are skipped without effect.
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Object
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

#Region "FUNCTIONS AND SUBROUTINES"
    ''' <summary>
    ''' Applies the stored grid settings in one pass. A tagname that appears twice is applied twice,
    ''' so the later row wins. Column widths are set through the GrdTag_ keys, so every key must
    ''' name an existing grid column or that assignment fails.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' These defaults, 9 point and bold, stay in force when the table has no font rows for this
        ' grid type.
        Dim fontSize As Single = 9
        Dim gridFontStyle As String = "BOLD"
        Dim rs As New ADODB.Recordset
        ' Only srno, width and tagname are fetched. No ordering is requested, so duplicate rows
        ' are applied in whatever order the query returns them.
        rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_Out'", 1)
        ' When the query returns no rows, the loop body never runs. Widths and header height then
        ' keep their current values, and only the default font is applied.
        Do While Not rs.EOF
            If rs.Fields("tagname").Value = "Grid_Width_Out" Then
                ' Sets the width of the whole grid control, not a column. Val turns "850" into
                ' 850, while a blank value gives 0.
                KpGridW1.Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "Grid_Font_Type" Then
                ' The width field acts as a flag here. Exactly 0 selects bold and any other number
                ' selects regular, so a stored 1 gives REGULAR. ADO field names ignore case, so
                ' "Width" and "width" read the same column.
                If rs.Fields("Width").Value = 0 Then
                    gridFontStyle = "BOLD"
                Else
                    gridFontStyle = "REGULAR"
                End If
            ElseIf rs.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Val reads only the leading number, so "10.5pt" gives 10.5, while blank or
                ' non-numeric text gives 0, and the Font constructor below does not accept a size
                ' of 0, so such a value keeps the current size.
                If Val(rs.Fields("Width").Value) > 0 Then fontSize = Val(rs.Fields("Width").Value)
            ElseIf rs.Fields("tagname").Value = "Grid_Header_Height_Out" Then
                ' Sets the height of the column header row from the same width field, so a stored
                ' "30" gives a 30-pixel header.
                KpGridW1.Grid.ColumnHeadersHeight = Val(rs.Fields("Width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Reff" Then
                ' The tag ending in Reff sets the width of the GrdTag_Method column. The tag name
                ' and the column key differ here, so both must be kept in step when either is
                ' renamed.
                KpGridW1.Grid.Columns(GrdTag_Method).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Name" Then
                KpGridW1.Grid.Columns(GrdTag_Name).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Price" Then
                ' Price and Amount tags map to the GrdTag_GrdPrice and GrdTag_GrdAmount keys
                ' rather than to keys with matching names.
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_ManufactureName" Then
                KpGridW1.Grid.Columns(GrdTag_ManufactureName).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_SupplierName" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Narr" Then
                ' The Narr tag and the numbered Desc1 to Desc20 tags each map one-to-one onto the
                ' column key with the same suffix.
                KpGridW1.Grid.Columns(GrdTag_Narr).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc1" Then
                KpGridW1.Grid.Columns(GrdTag_Desc1).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc2" Then
                KpGridW1.Grid.Columns(GrdTag_Desc2).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc3" Then
                KpGridW1.Grid.Columns(GrdTag_Desc3).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc4" Then
                KpGridW1.Grid.Columns(GrdTag_Desc4).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc5" Then
                KpGridW1.Grid.Columns(GrdTag_Desc5).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc6" Then
                KpGridW1.Grid.Columns(GrdTag_Desc6).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc7" Then
                KpGridW1.Grid.Columns(GrdTag_Desc7).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc8" Then
                KpGridW1.Grid.Columns(GrdTag_Desc8).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc9" Then
                KpGridW1.Grid.Columns(GrdTag_Desc9).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc10" Then
                KpGridW1.Grid.Columns(GrdTag_Desc10).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc11" Then
                KpGridW1.Grid.Columns(GrdTag_Desc11).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc12" Then
                KpGridW1.Grid.Columns(GrdTag_Desc12).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc13" Then
                KpGridW1.Grid.Columns(GrdTag_Desc13).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc14" Then
                KpGridW1.Grid.Columns(GrdTag_Desc14).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc15" Then
                KpGridW1.Grid.Columns(GrdTag_Desc15).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc16" Then
                KpGridW1.Grid.Columns(GrdTag_Desc16).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc17" Then
                KpGridW1.Grid.Columns(GrdTag_Desc17).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc18" Then
                KpGridW1.Grid.Columns(GrdTag_Desc18).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc19" Then
                KpGridW1.Grid.Columns(GrdTag_Desc19).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_Desc20" Then
                KpGridW1.Grid.Columns(GrdTag_Desc20).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_SalePrice1" Then
                ' The three sale price tags follow the same pattern. Adding another configurable
                ' column means adding one more ElseIf with its tag and column key.
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_B_Out_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(rs.Fields("width").Value)
            End If
            ' Without this advance, EOF never becomes true and the loop repeats the same row
            ' forever.
            rs.MoveNext()
        Loop
        ' The recordset is closed only after every row has been read, and before the font is built
        ' from the gathered size and style.
        rs.Close()

        ' The grid font is rebuilt in Tahoma from the gathered values. For example, a size row of
        ' "11" and a style row of 0 give Tahoma 11 bold.
        If gridFontStyle = "BOLD" Then
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
        ElseIf gridFontStyle = "REGULAR" Then
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
        End If
    End Sub
#End Region
End Class
