' Sizes and styles the purchase-parameter grid from the stored column configuration, and lets the
' user drag the form by its title label. GridColumnSetting reads every 'Parameter_In' row, applies
' each recognised width to the grid, its header or one column, and collects the font choice for a
' single Tahoma font applied after the loop. It then gives the width of hidden parameter columns
' back to the visible ones. The three title-label handlers share the drag flag and the mousex and
' mousey offsets: MouseDown sets them, MouseMove reads them and MouseUp clears the flag.
Imports ADODB
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameter columns are reached as GrdTag_Param1 plus an offset, so this relies on Param1 to
    ''' Param5 having consecutive column indices.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' These defaults stay in force when no font row exists: 9 point and bold.
        Dim FONTSIZE As Single = 9
        Dim FONTSTYLE As String = "BOLD"
        Dim Rs As New ADODB.Recordset
        '****************************************************************************************
        '****************For Resizing Grid ******************************************************
        '****************************************************************************************
        Rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        ' Each row is matched on tagname, and rows whose tag matches none of the branches are
        ' skipped. Val turns blank or non-numeric width text into 0, so such a row gives that
        ' column zero width.
        While Not Rs.EOF
            If Rs.Fields("tagname").Value = "Grid_Width_In" Then
                KpGridW1.Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A stored 0 selects bold, and any other value selects regular.
                If (Rs.Fields("Width").Value = 0) Then
                    FONTSTYLE = "BOLD"
                Else
                    FONTSTYLE = "REGULAR"
                End If
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Only a positive size replaces the 9-point default, so a 0 or non-numeric entry
                ' keeps it.
                If Val(Rs.Fields("Width").Value) > 0 Then FONTSIZE = Val(Rs.Fields("Width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Header_Height_In" Then
                ' The header height reuses the width field of the configuration row.
                KpGridW1.Grid.ColumnHeadersHeight = Val(Rs.Fields("Width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Batch" Then
                KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_BCN_Manual" Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = Val(Rs.Fields("width").Value)

            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(Rs.Fields("width").Value)

            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(Rs.Fields("width").Value)

            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(Rs.Fields("width").Value)

            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_ListPrice" Then
                KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Discount" Then
                KpGridW1.Grid.Columns(GrdTag_Discount).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Markup" Then
                KpGridW1.Grid.Columns(GrdTag_Markup).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Price" Then
                KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Supplier" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Narration" Then
                KpGridW1.Grid.Columns(GrdTag_Narration).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_BCN" Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_TrackingNo" Then
                KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = Val(Rs.Fields("width").Value)
            End If
            ' Without this call the loop would never reach EOF.
            Rs.MoveNext()
        End While
        ' The recordset is closed before any font or width arithmetic, so everything after this
        ' uses only the local values and the grid's own settings.
        Rs.Close()

        ' Setting the grid font once covers every cell at the same size and style.
        If FONTSTYLE = "BOLD" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Bold)
        ElseIf FONTSTYLE = "REGULAR" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", FONTSIZE, Drawing.FontStyle.Regular)
        End If

        ' COLMARK_P notes the first hidden parameter index, but the result is not read later in
        ' this method.
        Dim COLMARK_P As Integer = 0
        Dim NewWidth As Integer = 0
        ' This must run after the configuration loop so that it sums the widths just loaded. For
        ' example, with ConfigNoOfParaDefine = 5, if Param4 (60) and Param5 (40) are hidden,
        ' NewWidth becomes 100.
        For P = 0 To ConfigNoOfParaDefine - 1
            ' Visibility is read as it stands when this method is called.
            If KpGridW1.Grid.Columns(GrdTag_Param1 + P).Visible = False Then
                If COLMARK_P = 0 Then
                    COLMARK_P = P
                End If
                NewWidth = NewWidth + KpGridW1.Grid.Columns(GrdTag_Param1 + P).Width
            End If
        Next

        '' INCREASE PARAMATER1 WIDTH AS PER INVISIBLE COLUMNS BY USER
        For P = 0 To ItemNoOfParaDefine - 1
            ' The hidden total is split evenly across the first ItemNoOfParaDefine parameter
            ' columns. In the example above with ItemNoOfParaDefine = 2, Param1 and Param2 each
            ' gain 50. The / operator divides as floating point and the result is rounded when
            ' stored into the integer Width. When ItemNoOfParaDefine is 0 this loop does not run,
            ' so no division happens.
            KpGridW1.Grid.Columns(GrdTag_Param1 + P).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + P).Width + (NewWidth / ItemNoOfParaDefine)
        Next
    End Sub

    ''' <summary>
    ''' Starts a drag by recording the cursor's offset from the form's top-left corner in screen
    ''' coordinates.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' For example, Left = 100 and cursor X = 130 give mousex = 30.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' While dragging, the form follows the cursor and keeps the offset captured on MouseDown.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Continuing the example, if the cursor reaches X = 200, Left becomes 200 - 30 = 170,
            ' so the grab point stays under the pointer.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag makes later mouse moves leave the form where it is.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub


End Class
