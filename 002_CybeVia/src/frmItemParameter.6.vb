' Reads saved widths for the opening-parameter grid from the columnconfig table and applies them
' to the grid and its columns. It then adds the combined width of the hidden parameter columns to
' the parameter columns that are in use. Because the second step adds to widths set in the first,
' the database pass must run first.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    ''Columns in grid

    Private Sub GridColumnSetting()
        Dim rs As New ADODB.Recordset
        ' Only rows of type 'Parameter_Opn' are read. Each row's tagname chooses the element that
        ' receives its width, and unknown tagnames are skipped. If a tagname appears twice, the
        ' later row wins.
        rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Opn'", 1)
        Do Until rs.EOF
            If rs.Fields("tagname").Value = "Grid_Width_Opn" Then
                ' Val reads the leading numeric part of the stored text, so "120px" gives 120 and
                ' text that is not a number gives 0.
                KpGridW1.Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Batch" Then
                KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_BCN_Manual" Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Supplier" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_Narration" Then
                KpGridW1.Grid.Columns(GrdTag_Narration).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_LOTNo" Then
                ' The lot number and BCN columns always get a fixed width of 100, whatever width
                ' is stored.
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_Opn_BCN" Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = 100
            End If
            ' Advancing the recordset on every pass is what lets the loop reach EOF and end.
            rs.MoveNext()
        Loop
        rs.Close()


        'adjust invisible columns width
        Dim I As Integer, K As Integer
        Dim InVisibleMaxTWid As Integer, InVisibleMinTWid As Integer
        ' InVisibleMaxTWid collects the total width of the hidden parameter columns.
        InVisibleMaxTWid = 0
        InVisibleMinTWid = 0

        ' Walks ConfigNoOfParaDefine parameter columns, counted from GrdTag_Param1 as consecutive
        ' column indexes.
        For I = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + I).Visible = False Then
                If InVisibleMinTWid = 0 Then
                    InVisibleMinTWid = I
                End If
                InVisibleMaxTWid = InVisibleMaxTWid + KpGridW1.Grid.Columns(GrdTag_Param1 + I).Width
            End If
        Next
        ' Shares the hidden width equally among the first ItemNoOfParaDefine parameter columns.
        ' For example, hidden widths of 80 and 60 with ItemNoOfParaDefine = 4 add 140 / 4 = 35 to
        ' each of the four columns. The division gives a Double, which is rounded when it is
        ' stored back into the Integer Width. When ItemNoOfParaDefine is 0, the loop body never
        ' runs, so no division happens.
        For K = 0 To ItemNoOfParaDefine - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + K).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + K).Width + InVisibleMaxTWid / ItemNoOfParaDefine
        Next

    End Sub
End Class
