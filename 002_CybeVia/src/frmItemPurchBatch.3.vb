' Reads the saved layout for the batch purchase grid from the columnconfig table and applies it to
' KpGridW1. Each row of type 'Batch_In' carries a tagname and a width value. The tagname picks
' what the width means: the grid's overall width, the header height, a column's width, or a font
' setting. Rows are read one by one. Font size and style are collected in local variables as the
' rows are read, and the Tahoma font is only built once the recordset is closed.
Option Explicit On

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports BarcodeLib
Imports ADODB
Imports System.Windows.Forms
Imports GALRAZO
Imports System.Drawing.Printing

Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Depends on the grid columns named by the GrdTag_ index constants already existing, since
    ''' each column branch indexes Grid.Columns directly. Tag names with no matching branch are
    ''' skipped without error. The query has no ORDER BY, so if two rows share a tagname, whichever
    ''' the database returns last wins.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' Defaults used when no Grid_Font_Size row, or no usable one, is present.
        Dim fsize As Single = 9
        ' Defaults to bold when no Grid_Font_Type row exists, so the grid is bold unless
        ' configured otherwise.
        Dim fstyle As String = "BOLD"
        Dim rs As ADODB.Recordset : rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_In'", 1)
        ' An empty result skips the loop, leaving the grid's sizes untouched and applying only the
        ' default font of Tahoma 9 bold.
        Do While Not rs.EOF
            If rs("tagname").Value = "Grid_Width_In" Then
                ' Val turns a non-numeric width into 0, which sets the grid to zero width rather
                ' than leaving it unchanged.
                Me.KpGridW1.Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "Grid_Font_Type" Then
                ' Here the width field holds a flag rather than a size: 0 selects bold and any
                ' other value selects regular.
                If rs("Width").Value = 0 Then
                    fstyle = "BOLD"
                Else
                    fstyle = "REGULAR"
                End If
            ElseIf rs("tagname").Value = "Grid_Font_Size" Then
                ' A non-numeric value gives 0 here, and the Font constructor rejects a size of 0
                ' or less, so such a value keeps the current size.
                If Val(rs("Width").Value) > 0 Then fsize = Val(rs("Width").Value)
            ElseIf rs("tagname").Value = "Grid_Header_Height_In" Then
                ' The header height reuses the same width field; the value is taken as pixels.
                Me.KpGridW1.Grid.ColumnHeadersHeight = Val(rs("Width").Value)

            ElseIf rs("tagname").Value = "GrdTag_B_In_Reff" Then
                ' The tag ending in Reff sets the column at index GrdTag_Method. The tag and the
                ' index constant are paired only by this branch, so renaming either needs both
                ' kept in step.
                KpGridW1.Grid.Columns(GrdTag_Method).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Name" Then
                KpGridW1.Grid.Columns(GrdTag_Name).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Price" Then
                ' The Price and Amount tags map to the GrdTag_GrdPrice and GrdTag_GrdAmount
                ' indexes, whose names differ from the tag wording.
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_ManufactureName" Then
                KpGridW1.Grid.Columns(GrdTag_ManufactureName).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_SupplierName" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Narr" Then
                KpGridW1.Grid.Columns(GrdTag_Narr).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc1" Then
                ' Desc1 through Desc20 each map one-to-one to GrdTag_Desc1 through GrdTag_Desc20;
                ' adding a description column needs its own branch here.
                KpGridW1.Grid.Columns(GrdTag_Desc1).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc2" Then
                KpGridW1.Grid.Columns(GrdTag_Desc2).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc3" Then
                KpGridW1.Grid.Columns(GrdTag_Desc3).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc4" Then
                KpGridW1.Grid.Columns(GrdTag_Desc4).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc5" Then
                KpGridW1.Grid.Columns(GrdTag_Desc5).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc6" Then
                KpGridW1.Grid.Columns(GrdTag_Desc6).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc7" Then
                KpGridW1.Grid.Columns(GrdTag_Desc7).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc8" Then
                KpGridW1.Grid.Columns(GrdTag_Desc8).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc9" Then
                KpGridW1.Grid.Columns(GrdTag_Desc9).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc10" Then
                KpGridW1.Grid.Columns(GrdTag_Desc10).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc11" Then
                KpGridW1.Grid.Columns(GrdTag_Desc11).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc12" Then
                KpGridW1.Grid.Columns(GrdTag_Desc12).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc13" Then
                KpGridW1.Grid.Columns(GrdTag_Desc13).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc14" Then
                KpGridW1.Grid.Columns(GrdTag_Desc14).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc15" Then
                KpGridW1.Grid.Columns(GrdTag_Desc15).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc16" Then
                KpGridW1.Grid.Columns(GrdTag_Desc16).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc17" Then
                KpGridW1.Grid.Columns(GrdTag_Desc17).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc18" Then
                KpGridW1.Grid.Columns(GrdTag_Desc18).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc19" Then
                KpGridW1.Grid.Columns(GrdTag_Desc19).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_Desc20" Then
                KpGridW1.Grid.Columns(GrdTag_Desc20).Width = Val(rs("width").Value)

            ElseIf rs("tagname").Value = "GrdTag_B_In_SalePrice1" Then
                ' The three sale price tags set the columns at GrdTag_SalePrice1 to
                ' GrdTag_SalePrice3.
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(rs("width").Value)
            ElseIf rs("tagname").Value = "GrdTag_B_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(rs("width").Value)
            End If
            ' Without this advance EOF never becomes true and the loop never ends.
            rs.MoveNext()
        Loop
        ' The recordset is closed before the font is applied, since fsize and fstyle already hold
        ' everything the font needs.
        rs.Close()
        ' fstyle is only ever assigned BOLD or REGULAR, so exactly one of these branches runs. For
        ' example, a Grid_Font_Type row with width 1 and a Grid_Font_Size row with width 11 give
        ' Tahoma 11 regular.
        If fstyle = "BOLD" Then
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Bold)
        ElseIf fstyle = "REGULAR" Then
            ' Reached only when a Grid_Font_Type row held a nonzero width.
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
            Me.KpGridW1.Grid.Font = New Font("Tahoma", fsize, FontStyle.Regular)
        End If
    End Sub
End Class
