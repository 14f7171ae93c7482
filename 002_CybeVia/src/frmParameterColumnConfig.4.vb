' Restores a saved parameter-column layout from the ParamColumnConfig table into the form's grid
' and selector controls. LoadConfig reads the rows for the current GrpCode, takes the chosen
' parameter name and grid row count from the header row, and writes the other rows into grid cells
' by serial number. It then maps the chosen caption to a parameter number from 1 to 5 in
' TempParamNO and sets the matching list type. Finally it numbers the row headers and calls
' LoadGrid2Config only if config rows were found.
Partial Public Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form

    Private Sub LoadConfig()
        KpGridW1.Grid.ColumnCount = 2
        KpGridW1.Grid.Columns(0).Name = "Value"
        KpGridW1.Grid.Columns(1).Name = "Caption"
        KpGridW1.Width = 485
        KpGridW1.Grid.Columns(0).Width = 200
        KpGridW1.Grid.Columns(1).Width = 200
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim RowNo As Integer
        Dim Rs As New ADODB.Recordset
        ' Ordering by GridNo puts GridNo -1 rows before GridNo 1 rows, and Rows(RowNo) needs the
        ' grid to already have enough rows.
        Rs = C_EQ.RunSqlQueryReturn("select Code,SrNo,Width,GridNo,Type,Name,TagName from ParamColumnConfig where type='Parameter_Columnar' and Code=" & GrpCode & "  and GridNo in (-1,1) order by GridNo", 1)
        If Rs.RecordCount > 0 Then
            KpGridW1.Visible = True
            Button1.Visible = True
            Do Until Rs.EOF
                If Rs.Fields("tagname").Value = "Grid_Header_Param" Then
                    KpListDefault1.TextBox1.Text = Rs.Fields("Name").Value
                    KpListDefault1.ListBox1.Text = Rs.Fields("Name").Value
                    ' The header row's Width field holds the row count, so a Width of 8 gives an
                    ' 8-row grid.
                    txtRowCount.TextBox1.Text = Val(Rs.Fields("width").Value)
                    KpGridW1.Grid.RowCount = Val(txtRowCount.TextBox1.Text)
                ElseIf Rs.Fields("GridNo").Value = 1 Then
                    ' SrNo is a zero-based row index that must be below the current row count;
                    ' SrNo 0 fills the first row.
                    RowNo = Rs.Fields("srno").Value
                    KpGridW1.Grid.Rows(RowNo).Cells(0).Value = Rs.Fields("Name").Value
                    KpGridW1.Grid.Rows(RowNo).Cells(1).Value = Rs.Fields("TagName").Value
                End If
                Rs.MoveNext()
            Loop
        End If
        TempParamNO = 0
        ' When GrpCode is -1, the name is matched against the inventory setting captions, and
        ' otherwise against P1 to P5. The first match wins, and if nothing matches, TempParamNO
        ' stays 0 and the list type is left unchanged.
        If GrpCode = -1 Then
            If KpListDefault1.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
                TempParamNO = 1
            ElseIf KpListDefault1.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
                TempParamNO = 2
            ElseIf KpListDefault1.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
                TempParamNO = 3
            ElseIf KpListDefault1.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
                TempParamNO = 4
            ElseIf KpListDefault1.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
                TempParamNO = 5
            End If
        Else
            If KpListDefault1.TextBox1.Text = P1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
                TempParamNO = 1
            ElseIf KpListDefault1.TextBox1.Text = P2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
                TempParamNO = 2
            ElseIf KpListDefault1.TextBox1.Text = P3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
                TempParamNO = 3
            ElseIf KpListDefault1.TextBox1.Text = P4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
                TempParamNO = 4
            ElseIf KpListDefault1.TextBox1.Text = P5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
                TempParamNO = 5
            End If
        End If
        ' Applies the row count even when no header row was read; Val of empty text gives 0 rows.
        KpGridW1.Grid.RowCount = Val(txtRowCount.TextBox1.Text)
        k = KpGridW1.Grid.RowCount
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers are one-based, so index 0 shows "1".
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' Both flags are set only when the query returned records.
        If KpGridW1.Visible = True And Button1.Visible = True Then
            LoadGrid2Config()
        End If
    End Sub
End Class
