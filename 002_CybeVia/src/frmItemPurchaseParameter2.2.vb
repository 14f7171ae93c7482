' Formats the parameter-entry grid from rows of the columnconfig table whose type is
' 'Parameter_In' and lets the user drag the form by its title label. GridColumnSetting matches
' each row's tagname to a grid setting (overall width, header height, font style and size, or one
' column's width), then gives the width of hidden parameter columns to the first
' ItemNoOfParaDefine parameter columns. The three lblTitle handlers share drag, mousex and mousey:
' MouseDown records where the cursor sits relative to the form, MouseMove repositions the form
' only while drag is set, and MouseUp clears it.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    Private Sub GridColumnSetting()
        ' These defaults, bold at size 9, stand when no font rows are returned; when a tagname
        ' repeats, the later row wins because each row overwrites the value.
        Dim Font_Size As Single = 9, Font_Type As String = "BOLD"
        Dim RSColumnConfig As New ADODB.Recordset
        ' Rows are read only through the srno, width and tagname fields, and the width field also
        ' carries the font style and size values; rows whose tagname matches no branch below
        ' change nothing.
        RSColumnConfig = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        While RSColumnConfig.EOF = False
            'The Below Design Time Setting is needed only to change during Testing Mode
            If RSColumnConfig.Fields("tagname").Value = "Grid_Width_In" Then
                ' Val turns the stored value into a number and yields 0 when the text does not
                ' start with digits.
                KpGridW1.Width = Val(RSColumnConfig.Fields("width").Value)
            ElseIf RSColumnConfig.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A stored 0 selects bold and any other number selects regular, so Font_Type only
                ' ever holds "BOLD" or "REGULAR".
                If RSColumnConfig.Fields("Width").Value = 0 Then
                    Font_Type = "BOLD"
                Else
                    Font_Type = "REGULAR"
                End If
            ElseIf RSColumnConfig.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Val gives 0 for text that is not numeric, and the Font constructor rejects a
                ' size of 0 or less, so such a value keeps the current size.
                If Val(RSColumnConfig.Fields("Width").Value) > 0 Then Font_Size = Val(RSColumnConfig.Fields("Width").Value)
            ElseIf RSColumnConfig.Fields("tagname").Value = "Grid_Header_Height_In" Then
                ' The header row height comes from the same width field as the column widths.
                KpGridW1.Grid.ColumnHeadersHeight = Val(RSColumnConfig.Fields("Width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Batch" Then
                ' Each column-width row targets one column through its GrdTag_ index, so a tagname
                ' maps to exactly one grid column.
                KpGridW1.Grid.Columns(GrdTag_Batch).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_BCN_Manual" Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Price" Then
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Supplier" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_Narration" Then
                KpGridW1.Grid.Columns(GrdTag_Narration).Width = Val(RSColumnConfig.Fields("width").Value)

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                ' This column gets a width of 100 whatever its row's width field holds.
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100

            ElseIf RSColumnConfig.Fields("tagname").Value = "GrdTag_P_In_BCN" Then
                ' As with the lot number column, the stored width is not read here.
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = 100
            End If
            ' Advancing is what ends the loop; without it EOF would never turn true.
            RSColumnConfig.MoveNext()
        End While
        ' Closed only after the loop, once every row has been applied.
        RSColumnConfig.Close()
        ' Since Font_Type is always one of the two strings, exactly one branch runs and the grid
        ' always gets a Tahoma font of Font_Size.
        If Font_Type = "BOLD" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Bold)
        ElseIf Font_Type = "REGULAR" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", Font_Size, System.Drawing.FontStyle.Regular)
        End If

        '...........................Auto Width added in Configparameter columns
        Dim TempWidth As Integer = 0
        ' Columns are reached as GrdTag_Param1 + i, so parameter columns must occupy consecutive
        ' indexes starting at GrdTag_Param1.
        Dim index As Integer = 0
        ' Sums the widths of the hidden columns among the first ConfigNoOfParaDefine parameter
        ' columns, so that space can be handed to the others.
        For i As Integer = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = False Then
                If index = 0 Then index = i
                TempWidth = TempWidth + KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width
            End If
        Next
        ' If ItemNoOfParaDefine is 0 the range 0 To -1 is empty, so the division never runs.
        ' Example: hidden columns of width 80 and 60 give TempWidth 140, and with three item
        ' parameters each of the first three columns grows by 140 / 3 = 46.67. A column of width
        ' 100 becomes 146.67, which is rounded to 147 when stored in the integer Width.
        For i As Integer = 0 To ItemNoOfParaDefine - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width + TempWidth / ItemNoOfParaDefine
        Next
    End Sub

    ''' <summary>
    ''' Storing the cursor's offset from the form's top-left corner lets MouseMove keep that offset
    ''' fixed while dragging.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: with the form's Left at 200 and the cursor at X 250, mousex becomes 50.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Continuing the example, a cursor at X 400 sets Left to 350, so the label stays under
            ' the cursor at the same point.
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Without this reset, later mouse moves over the label would keep moving the form after
        ' the button is released.
        drag = False
    End Sub

End Class
