' Whenever the user switches tabs, reapplies the Tahoma font to all six grids, then rebuilds the
' settings list for the chosen tab from its paired data grid. Tabs 0, 1 and 2 pair KpGridV1 with
' KpGridV2, KpGridV3 with KpGridV4, and KpGridV5 with KpGridV6. Each settings row holds one
' data-grid column: its name in cell 0 and its width in cell 1, and the row is visible only when
' that column is. The handler reads the fontType and fontSize fields, which are set elsewhere in
' the class.
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Only "BOLD" and "REGULAR" are matched, so any other fontType leaves every grid's font
        ' unchanged, while the settings list is still rebuilt below.
        Select Case fontType
            Case "BOLD"
                KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
                KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
                KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
                KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
                KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
                KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Bold)
            Case "REGULAR"
                KpGridV1.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV2.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV3.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV4.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV5.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV6.Grid.Font = New Font("Tahoma", fontSize, FontStyle.Regular)
        End Select
        If TabControl1.SelectedIndex = 0 Then
            KpGridV1.Grid.RowCount = 30
            ' Dropping to zero rows first discards rows from an earlier visit, so each refill
            ' starts from fresh rows. The count then matches the column count, so a data grid with
            ' 8 columns gives settings rows 0 to 7, the same indexes the loop walks.
            KpGridV2.Grid.RowCount = 0
            KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount

            For I As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
                ' Both branches write the same name and width, so hidden columns stay in the list;
                ' only the row's visibility copies the column's.
                If KpGridV1.Grid.Columns(I).Visible = True Then
                    KpGridV2.Grid.Rows(I).Cells(0).Value = KpGridV1.Grid.Columns(I).Name
                    KpGridV2.Grid.Rows(I).Visible = True
                    KpGridV2.Grid.Rows(I).Cells(1).Value = KpGridV1.Grid.Columns(I).Width
                Else
                    KpGridV2.Grid.Rows(I).Cells(0).Value = KpGridV1.Grid.Columns(I).Name
                    KpGridV2.Grid.Rows(I).Visible = False
                    KpGridV2.Grid.Rows(I).Cells(1).Value = KpGridV1.Grid.Columns(I).Width
                End If
            Next
            KpGridV1.Focus()
            ' The settings grid takes focus last, so it keeps it.
            KpGridV2.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' The same steps as tab 0, applied to KpGridV3 and KpGridV4.
            KpGridV3.Grid.RowCount = 30
            KpGridV4.Grid.RowCount = 0
            KpGridV4.Grid.RowCount = KpGridV3.Grid.ColumnCount

            For I As Integer = 0 To KpGridV3.Grid.ColumnCount - 1
                If KpGridV3.Grid.Columns(I).Visible = True Then
                    KpGridV4.Grid.Rows(I).Cells(0).Value = KpGridV3.Grid.Columns(I).Name
                    KpGridV4.Grid.Rows(I).Visible = True
                    KpGridV4.Grid.Rows(I).Cells(1).Value = KpGridV3.Grid.Columns(I).Width
                Else
                    KpGridV4.Grid.Rows(I).Cells(0).Value = KpGridV3.Grid.Columns(I).Name
                    KpGridV4.Grid.Rows(I).Visible = False
                    KpGridV4.Grid.Rows(I).Cells(1).Value = KpGridV3.Grid.Columns(I).Width
                End If
            Next
            KpGridV3.Focus()
            KpGridV4.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' The same steps for KpGridV5 and KpGridV6. Any higher tab index rebuilds no list,
            ' though the fonts above are still applied.
            KpGridV5.Grid.RowCount = 30
            KpGridV6.Grid.RowCount = 0
            KpGridV6.Grid.RowCount = KpGridV5.Grid.ColumnCount

            For I As Integer = 0 To KpGridV5.Grid.ColumnCount - 1
                If KpGridV5.Grid.Columns(I).Visible = True Then
                    KpGridV6.Grid.Rows(I).Cells(0).Value = KpGridV5.Grid.Columns(I).Name
                    KpGridV6.Grid.Rows(I).Visible = True
                    KpGridV6.Grid.Rows(I).Cells(1).Value = KpGridV5.Grid.Columns(I).Width
                Else
                    KpGridV6.Grid.Rows(I).Cells(0).Value = KpGridV5.Grid.Columns(I).Name
                    KpGridV6.Grid.Rows(I).Visible = False
                    KpGridV6.Grid.Rows(I).Cells(1).Value = KpGridV5.Grid.Columns(I).Width
                End If
            Next
            KpGridV5.Focus()
            KpGridV6.Focus()
        End If

    End Sub
End Class
