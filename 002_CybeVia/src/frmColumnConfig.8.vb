' Saves the grid layout chosen on this form into the ColumnConfig table when the save button is
' clicked. GrdType picks one of three families of type keys, and each family is split into _Opn,
' _In and _Out rows that take their columns from KpGridV1, KpGridV3 and KpGridV5. For the chosen
' family the handler first deletes every row of its three types, then writes the grid-wide
' settings under negative ordinals, then one row per column under ordinals from zero. The form
' closes afterwards.
Imports ADODB
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each insert is a positional four-value row, so it relies on the table's column order: type
    ''' key, numeric value, setting or column name, ordinal. For example, "250" in txtOpnGridWith
    ''' under the Parameter family becomes ('Parameter_Opn', 250, 'Grid_Width_Opn', -1).
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Dim i As Integer
        ' The recordset returned by each call is assigned here but never read, so it only holds
        ' the most recent result.
        Dim rs As New ADODB.Recordset

        ' Only the exact strings "Parameter", "Batch" and "SerialNo" match. Any other GrdType
        ' writes nothing, yet the form still closes.
        If GrdType = "Parameter" Then
            ' Deleting every row of the three types before inserting keeps the save from piling up
            ' duplicates. Every setting and every column row for this family is written again from
            ' scratch after the delete.
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Parameter_Opn'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Parameter_In'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Parameter_Out'", 1, 0, "")
            ' Val reads the leading number of the text, so an empty box stores 0 and "120px"
            ' stores 120. The ordinal -1 marks the grid width, so it cannot clash with column
            ' rows, which start at 0.
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Opn'," & Val(txtOpnGridWith.TextBox1.Text) & " , 'Grid_Width_Opn',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_In'," & Val(txtInGridWith.TextBox1.Text) & " , 'Grid_Width_In',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Out'," & Val(txtOutGridWith.TextBox1.Text) & " , 'Grid_Width_Out',-1)", 1, 0, "")
            ' Header heights use ordinal -2, one row per grid, each taken from its own text box.
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Opn'," & Val(txtOpnGridH.TextBox1.Text) & " , 'Grid_Header_Height_Opn',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_In'," & Val(txtInGridH.TextBox1.Text) & " , 'Grid_Header_Height_In',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Out'," & Val(txtOutGridH.TextBox1.Text) & " , 'Grid_Header_Height_Out',-2)", 1, 0, "")
            ' Font size uses ordinal -3. The single txtGridSize value is copied into all three
            ' grids' rows, so the three grids share one size.
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Opn'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_In'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Out'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3)", 1, 0, "")
            ' Font type uses ordinal -4 and stores the list position, not the font name. With
            ' nothing selected, SelectedIndex is -1 and -1 is stored.
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Opn'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_In'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Out'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4)", 1, 0, "")


            ' P_Opn_tmpGrdIndex sets how many leading columns are saved, and it must not be larger
            ' than KpGridV1's column count, or Columns(i) fails partway through after the delete
            ' has already run. For example, a count of 3 writes ordinals 0, 1 and 2 with each
            ' column's current width and its Tag as the name.
            For i = 0 To P_Opn_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Opn'," & KpGridV1.Grid.Columns(i).Width & " , '" & KpGridV1.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            ' The In rows come from KpGridV3 and use their own count, P_In_tmpGrdIndex, so the
            ' three grids may save different numbers of columns.
            For i = 0 To P_In_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_In'," & KpGridV3.Grid.Columns(i).Width & " , '" & KpGridV3.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            ' The Out rows come from KpGridV5, bounded by P_Out_tmpGrdIndex.
            For i = 0 To P_Out_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Parameter_Out'," & KpGridV5.Grid.Columns(i).Width & " , '" & KpGridV5.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
        ElseIf GrdType = "Batch" Then
            ' The Batch branch repeats the Parameter steps with the Batch_ type keys. The same
            ' text boxes, font list and grids supply the values, so only the key prefix and the
            ' column counts differ.
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Batch_Opn'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Batch_In'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='Batch_Out'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Opn'," & Val(txtOpnGridWith.TextBox1.Text) & " , 'Grid_Width_Opn',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_In'," & Val(txtInGridWith.TextBox1.Text) & " , 'Grid_Width_In',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Out'," & Val(txtOutGridWith.TextBox1.Text) & " , 'Grid_Width_Out',-1)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Opn'," & Val(txtOpnGridH.TextBox1.Text) & " , 'Grid_Header_Height_Opn',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_In'," & Val(txtInGridH.TextBox1.Text) & " , 'Grid_Header_Height_In',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Out'," & Val(txtOutGridH.TextBox1.Text) & " , 'Grid_Header_Height_Out',-2)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Opn'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_In'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Out'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Opn'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_In'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Out'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4)", 1, 0, "")
            ' The Batch column counts come from the B_ variables rather than the P_ ones, so each
            ' family keeps its own number of saved columns for the same three grids.
            For i = 0 To B_Opn_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Opn'," & KpGridV1.Grid.Columns(i).Width & " , '" & KpGridV1.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            For i = 0 To B_In_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_In'," & KpGridV3.Grid.Columns(i).Width & " , '" & KpGridV3.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            For i = 0 To B_Out_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('Batch_Out'," & KpGridV5.Grid.Columns(i).Width & " , '" & KpGridV5.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
        ElseIf GrdType = "SerialNo" Then
            ' The SerialNo branch repeats the same delete-then-insert order under SerialNo_ keys.
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='SerialNo_Opn'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='SerialNo_In'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("delete from ColumnConfig where type='SerialNo_Out'", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Opn'," & Val(txtOpnGridWith.TextBox1.Text) & " , 'Grid_Width_Opn',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_In'," & Val(txtInGridWith.TextBox1.Text) & " , 'Grid_Width_In',-1 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Out'," & Val(txtOutGridWith.TextBox1.Text) & " , 'Grid_Width_Out',-1)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Opn'," & Val(txtOpnGridH.TextBox1.Text) & " , 'Grid_Header_Height_Opn',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_In'," & Val(txtInGridH.TextBox1.Text) & " , 'Grid_Header_Height_In',-2 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Out'," & Val(txtOutGridH.TextBox1.Text) & " , 'Grid_Header_Height_Out',-2)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Opn'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_In'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Out'," & Val(txtGridSize.TextBox1.Text) & " , 'Grid_Font_Size',-3)", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Opn'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_In'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4 )", 1, 0, "")
            rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Out'," & Val(KpListDefault1.ListBox1.SelectedIndex) & " , 'Grid_Font_Type',-4)", 1, 0, "")
            ' The S_ counts bound the SerialNo column rows in the same way, and each must stay
            ' within its grid's column count.
            For i = 0 To S_Opn_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Opn'," & KpGridV1.Grid.Columns(i).Width & " , '" & KpGridV1.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            For i = 0 To S_In_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_In'," & KpGridV3.Grid.Columns(i).Width & " , '" & KpGridV3.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
            For i = 0 To S_Out_tmpGrdIndex - 1
                rs = C_EQ.RunSqlQueryExecute("insert into ColumnConfig values ('SerialNo_Out'," & KpGridV5.Grid.Columns(i).Width & " , '" & KpGridV5.Grid.Columns(i).Tag & "'," & i & " )", 1, 0, "")
            Next
        End If
        ' Closing happens after whichever branch ran, or after none. Any setting left on the form
        ' that was not written above is lost.
        Me.Close()
    End Sub

End Class
