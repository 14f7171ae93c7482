' Configures and drives the packing-parameter form's grid and window. GridColumnSetting reads the
' columnconfig rows whose type is Parameter_In and applies each tag's value to the grid's width,
' header height, font and individual column widths, then widens the parameter columns by the width
' of the hidden ones. The title label's three mouse handlers share the drag, mousex and mousey
' fields so the user can move the window by dragging the title. cmdSave_Click stores a result in
' YesNoClick before closing. InsertGridChanges walks the grid rows, writes 0.00 into zero price
' cells and builds each row's parameter values from the item group's parameter configuration.
Imports GALRAZO.ConfigurationInfo

Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any runtime error jumps to err_GridColumnSizeSetting and leaves the sub without a message,
    ''' so settings applied before the failing row stay in effect and later rows are skipped.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' Defaults used when the table has no Grid_Font_Size or Grid_Font_Type row: a 9-point bold
        ' font.
        Dim KpFonts As Single = 9
        Dim KpFontStyle As String = "BOLD"
        On Error GoTo err_GridColumnSizeSetting

        Dim rsColumnConfig As New ADODB.Recordset
        ' Each tag is handled on its own, so row order matters only when a tag appears more than
        ' once, and then the last row read wins.
        rsColumnConfig = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        Do While rsColumnConfig.EOF = False
            ' The width column carries every tag's number, not only column widths: it also holds
            ' the font flag, font size and header height. Val reads the leading number of the
            ' value, and text with no leading number gives 0.
            If rsColumnConfig.Fields("tagname").Value = "Grid_Width_In" Then
                '09-jan-2009 Bcoz At Types Of Resolutons Data Visible In Grid Only WorkStation Resolution 1680:1050
                KpGridW1.Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A stored 0 selects bold; any other value, for example 1, selects regular.
                If rsColumnConfig.Fields("Width").Value = 0 Then
                    KpFontStyle = "BOLD"
                Else
                    KpFontStyle = "REGULAR"
                End If
            ElseIf rsColumnConfig.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Zero or negative sizes are ignored so the 9-point default survives; a stored 12
                ' gives a 12-point font.
                If Val(rsColumnConfig.Fields("Width").Value) > 0 Then KpFonts = Val(rsColumnConfig.Fields("Width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "Grid_Header_Height_In" Then
                KpGridW1.Grid.ColumnHeadersHeight = Val(rsColumnConfig.Fields("Width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Batch" Then
                ' The GrdTag_ names are column indexes into the grid; a tag whose column does not
                ' exist raises an error and ends the whole sub through the handler.
                KpGridW1.Grid.Columns(GrdTag_Batch).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_BCN_Manual" Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(rsColumnConfig.Fields("width").Value)

            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(rsColumnConfig.Fields("width").Value)

            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Price" Then
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Supplier" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Narration" Then
                KpGridW1.Grid.Columns(GrdTag_Narration).Width = Val(rsColumnConfig.Fields("width").Value)
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                ' Lot number and BCN columns always get a fixed width of 100; the stored value for
                ' these two tags is not read.
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
            ElseIf rsColumnConfig.Fields("tagname").Value = "GrdTag_P_In_BCN" Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = 100
            End If
            ' Advancing here is what lets the loop reach EOF; without it the same row would be
            ' read forever.
            rsColumnConfig.MoveNext()
        Loop
        ' The font is built after the loop so that the size and style from separate rows combine
        ' into one Font, whatever order the rows arrived in.
        If KpFontStyle = "BOLD" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)

            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Bold)

        ElseIf KpFontStyle = "REGULAR" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)

            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", KpFonts, FontStyle.Regular)

        End If

        Dim SumParam As Double = 0, FirstNo As Integer = 0
        ' The index arithmetic relies on the parameter columns having consecutive indexes starting
        ' at grdTag_Param1, which is the same identifier as GrdTag_Param1 because Visual Basic
        ' names are case-insensitive.
        For i As Integer = FirstNo To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(grdTag_Param1 + i).Visible = False Then
                If SumParam = 0 Then FirstNo = i
                SumParam = SumParam + KpGridW1.Grid.Columns(grdTag_Param1 + i).Width
            End If
        Next

        For i As Integer = 0 To ItemNoOfParaDefine - 1
            ' The hidden width is shared equally: hidden widths 80 and 70 give SumParam 150, and
            ' with ItemNoOfParaDefine 3 each of the first three parameter columns grows by 50. If
            ' ItemNoOfParaDefine is 0 the body never runs, so the division is never evaluated.
            KpGridW1.Grid.Columns(grdTag_Param1 + i).Width = KpGridW1.Grid.Columns(grdTag_Param1 + i).Width + (SumParam / ItemNoOfParaDefine)
        Next
        Exit Sub
err_GridColumnSizeSetting:
    End Sub

    ''' <summary>
    ''' Records the cursor's offset from the form's top-left corner in screen coordinates, so the
    ''' move handler can keep the same point of the title under the cursor.
    ''' </summary>
    Private Sub lblTitle_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' Without a preceding MouseDown on the title the form does not move.
        If drag = False Then
            Exit Sub
        End If
        ' Example: Left 100 and cursor X 130 at mouse down give mousex 30; when the cursor reaches
        ' X 200, Left becomes 170.
        Me.Top = Windows.Forms.Cursor.Position.Y - mousey
        Me.Left = Windows.Forms.Cursor.Position.X - mousex
    End Sub

    Private Sub lblTitle_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag ends the drag, so later mouse moves over the title are ignored.
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' YesNoClick is set before Close so it already reads 1 for any code that checks it while
        ' or after the form closes.
        YesNoClick = 1
        Close()
    End Sub

    Private Sub InsertGridChanges()
        ' Errors jump to err_InsertGridChanges and end the sub without a message, so rows after
        ' the failing one are not processed.
        On Error GoTo err_InsertGridChanges
        Dim rsDetInGrid As ADODB.Recordset
        Dim i As Integer, j As Integer
        Dim strArray() As String
        Dim SNO As Integer
        rsDetInGrid = New ADODB.Recordset
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Rows are processed top-down until the first row whose Param1 cell equals Nothing.
            ' Exit Sub, not Exit For, ends the whole method there, so no later row is handled even
            ' if it is filled.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                Exit Sub
            End If

            ' Val gives 0 for empty cells and for text with no leading number, so such cells are
            ' rewritten as the string 0.00 along with true zeros; non-zero values are left as
            ' typed.
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = "0.00"
            End If

            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = "0.00"
            End If
            If (Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value) = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value = "0.00"

            End If

            ' ReDim without Preserve gives a fresh six-element array (indexes 0 to 5) for each
            ' row, so values from the previous row never carry over.
            ReDim strArray(5)
            ' The configuration is loaded again for every row with the same ItemGrpCode. SrNo
            ' bounds how many parameter indexes are built, and Predefine1 to Predefine5 equal 1
            ' when that parameter's cell name must be turned into a code.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For j = 0 To ConfigParam.SrNo - 1
                ' For a predefined parameter, C_MS.MasterParaName2Code converts the cell's name
                ' using the parameter number 1 to 5, and the result is prefixed with the @#@#@#
                ' marker. For example, with Predefine2 = 1, index 1 holds the marker followed by
                ' the code for the Param2 cell.
                If j = 0 And (ConfigParam.Predefine1 = 1) Then
                    strArray(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf j = 1 And (ConfigParam.Predefine2 = 1) Then
                    strArray(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf j = 2 And (ConfigParam.Predefine3 = 1) Then
                    strArray(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf j = 3 And (ConfigParam.Predefine4 = 1) Then
                    strArray(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf j = 4 And (ConfigParam.Predefine5 = 1) Then
                    strArray(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                Else
                    ' Parameters that are not predefined keep the cell's value as it is; an index
                    ' above 4 matches no branch and stays empty.
                    If j = 0 Then
                        strArray(j) = KpGridW1.Grid.Rows(i).Cells(grdTag_Param1).Value
                    ElseIf j = 1 Then
                        strArray(j) = KpGridW1.Grid.Rows(i).Cells(grdTag_Param2).Value
                    ElseIf j = 2 Then
                        strArray(j) = KpGridW1.Grid.Rows(i).Cells(grdTag_Param3).Value
                    ElseIf j = 3 Then
                        strArray(j) = KpGridW1.Grid.Rows(i).Cells(grdTag_Param4).Value
                    ElseIf j = 4 Then
                        strArray(j) = KpGridW1.Grid.Rows(i).Cells(grdTag_Param5).Value
                    End If
                End If
            Next

            If KpGridW1.Grid.Rows(i).Cells(grdTag_BCN).Visible = True Then

            End If

        Next
        Exit Sub
err_InsertGridChanges:
    End Sub
End Class
