' Saves the Excel import column layout shown in KpGridW1 to the ImportExcelFormat table, for the
' kind of import chosen by tempimportfilenum. For each kind, saveFormat first deletes the stored
' rows that match that kind's Type value and the master code derived from ListMaster. It then
' inserts one row per grid line until the first line with an empty caption. Within one save, every
' inserted row shares the same path, row range, sheet and parent-group text read from the form's
' text boxes; only SrNo, Caption and ExcelField change per row. Kinds 2, 6 and 7 also store three
' unit texts and four visibility flags, while kinds 1, 3, 4 and 5 store a single flag.
Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces, rather than appends to, the saved layout for the current import kind, and writes
    ''' nothing when tempimportfilenum is not 1 through 7. The branches differ only in the number
    ''' passed to MasterName2Code, the Type value written and whether the unit columns are included.
    ''' A change to the shared column list must therefore be repeated in every branch to keep them
    ''' in step.
    ''' </summary>
    Private Sub saveFormat()

        ' Kind 1 writes Type 3 with the master code obtained using 1200.
        If tempimportfilenum = 1 Then

            ' The delete runs before the loop, so a layout with fewer rows than the previous save
            ' leaves no stale rows behind. It matches on both Type and MasterCode, so layouts
            ' stored under other types or masters are untouched.
            C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 3 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1200, 0), 1, 0, "")

            Dim Sql As String = " "

            ' SrNo is i + 1, so the first grid row (i = 0) is stored as SrNo 1, the second as 2,
            ' and so on.
            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ' Len of an empty or Nothing cell is 0, so the loop stops at the first row with no
                ' caption. For example, if rows 0 and 2 have captions but row 1 is blank, only row
                ' 0 is saved and row 2 is dropped.
                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                ' Appending "" turns a Nothing cell value into an empty string before Replace, and
                ' doubling each single quote keeps the text inside the SQL literal, e.g. O'Brien
                ' becomes 'O''Brien'. The value list must stay in the same order as the column
                ' list.
                Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[B1] ) " & _
                                                        "VALUES  (" & " " & _
                                                        C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1200, 0) & "," & 3 & "," & i + 1 & _
                                                        ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                        "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "


                ' KpTextBox1 feeds StartingRow and KpTextBox2 feeds EndingRow through Val, which
                ' reads leading digits and yields 0 for empty or non-numeric text ("12abc" gives
                ' 12, "" gives 0). KpTextBox3 feeds SheetNo and, unlike the row numbers, is
                ' written as a quoted string; TxtParentGrp feeds ParentGroup.
                Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                        "," & Val(KpTextBox2.TextBox1.Text) & _
                                                        ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                        "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & "' "
                ' The B1 flag records whether the parent group box was visible at save time, not
                ' whether it holds text. A hidden box still saves its text into ParentGroup, but
                ' with B1 built from "N".
                If TxtParentGrp.Visible Then
                    Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                Else
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                End If

                ' The closing parenthesis completes an 11-value list matching the 11 columns named
                ' in the INSERT.
                Sql = Sql & " )"
                ' Each row is sent as its own statement, so the number of inserts equals the
                ' number of leading grid rows that have a caption.
                C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
            Next


        ElseIf tempimportfilenum = 2 Then

            Dim Sql As String

            ' Kind 2 writes Type 4 with the master code obtained using 1201.
            C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 4 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1201, 0), 1, 0, "")

            Sql = " "

            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                ' This layout adds T1 to T3 and B1 to B4, giving 17 columns; the values appended
                ' below must supply exactly 17 in this order.
                Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[T1],[T2],[T3],[B1],[B2],[B3],[B4] ) " & _
                                                        "VALUES  (" & " " & _
                                                        C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1201, 0) & "," & 4 & "," & i + 1 & _
                                                        ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                        "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "


                ' After the shared fields, txtUnit, txtAltUnit and txtSubUnit fill T1, T2 and T3
                ' in that order, each with its quotes doubled.
                Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                        "," & Val(KpTextBox2.TextBox1.Text) & _
                                                        ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                        "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & _
                                                        "','" & Replace(txtUnit.TextBox1.Text, "'", "''") & _
                                                        "','" & Replace(txtAltUnit.TextBox1.Text, "'", "''") & _
                                                        "','" & Replace(txtSubUnit.TextBox1.Text, "'", "''") & "' "

                ' The four flags fill B1 to B4 from the visibility of TxtParentGrp, txtUnit,
                ' txtAltUnit and txtSubUnit respectively, so reordering these blocks would shift
                ' the flags into the wrong columns.
                If TxtParentGrp.Visible Then
                    Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                Else
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                End If

                If txtUnit.Visible Then
                    Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                Else
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                End If

                If txtAltUnit.Visible Then
                    Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                Else
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                End If
                If txtSubUnit.Visible Then
                    Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                Else
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                End If
                ' Closes the 17-value list.
                Sql = Sql & " )"
                C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
            Next

        Else

            ' Kinds 6 and 7 repeat the kind 2 layout, including Type 4, and differ from it only in
            ' the number given to MasterName2Code (1805 and 1806).
            If tempimportfilenum = 6 Then
                ' Because kinds 2, 6 and 7 share Type 4, each delete is kept apart from the
                ' others' rows only by the master code it computes.
                C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 4 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1805, 0), 1, 0, "")

                Dim Sql As String
                Sql = " "

                For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                    ' Same 17-column list as kind 2; keep the three copies identical when adding a
                    ' column.
                    Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[T1],[T2],[T3],[B1],[B2],[B3],[B4] ) " & _
                                                            "VALUES  (" & " " & _
                                                            C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1805, 0) & "," & 4 & "," & i + 1 & _
                                                            ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                            "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "


                    ' Unit texts go to T1 to T3 exactly as in kind 2.
                    Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                            "," & Val(KpTextBox2.TextBox1.Text) & _
                                                            ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtUnit.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtAltUnit.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtSubUnit.TextBox1.Text, "'", "''") & "' "

                    ' Flags B1 to B4 follow the same visibility order as kind 2.
                    If TxtParentGrp.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    If txtUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    If txtAltUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If
                    If txtSubUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If
                    Sql = Sql & " )"
                    C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
                Next

            ElseIf tempimportfilenum = 7 Then

                ' Kind 7 uses Type 4 again, with the master code computed using 1806.
                C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 4 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1806, 0), 1, 0, "")

                Dim Sql As String
                Sql = " "

                For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                    ' Identical 17-column insert to kinds 2 and 6.
                    Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[T1],[T2],[T3],[B1],[B2],[B3],[B4] ) " & _
                                                            "VALUES  (" & " " & _
                                                            C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1806, 0) & "," & 4 & "," & i + 1 & _
                                                            ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                            "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "


                    Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                            "," & Val(KpTextBox2.TextBox1.Text) & _
                                                            ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtUnit.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtAltUnit.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(txtSubUnit.TextBox1.Text, "'", "''") & "' "

                    If TxtParentGrp.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    If txtUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    If txtAltUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If
                    If txtSubUnit.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If
                    Sql = Sql & " )"
                    C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
                Next

            ElseIf tempimportfilenum = 3 Then

                ' Kind 3 returns to the 11-column layout, with Type 5 and the master code from
                ' 1801.
                C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 5 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1801, 0), 1, 0, "")

                Dim Sql As String
                Sql = " "

                For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                    ' Same 11 columns as kind 1; no unit fields are stored for this kind.
                    Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[B1] ) " & _
                                                            "VALUES  (" & " " & _
                                                            C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1801, 0) & "," & 5 & "," & i + 1 & _
                                                            ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                            "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "

                    Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                            "," & Val(KpTextBox2.TextBox1.Text) & _
                                                            ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & "' "
                    If TxtParentGrp.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    Sql = Sql & " )"
                    C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
                Next

            ElseIf tempimportfilenum = 4 Then

                ' Kind 4 uses Type 6 and the master code from 1802, otherwise matching kind 3.
                C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 6 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1802, 0), 1, 0, "")

                Dim Sql As String
                Sql = " "

                For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                    Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[B1] ) " & _
                                                            "VALUES  (" & " " & _
                                                            C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1802, 0) & "," & 6 & "," & i + 1 & _
                                                            ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                            "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "

                    Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                            "," & Val(KpTextBox2.TextBox1.Text) & _
                                                            ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & "' "
                    If TxtParentGrp.Visible Then
                        Sql = Sql & "," & MasterYesNo2TrueFalse("Y") & " "
                    Else
                        Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    End If

                    Sql = Sql & " )"
                    C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
                Next

            ElseIf tempimportfilenum = 5 Then

                ' Kind 5 uses Type 7 and the master code from 1803.
                C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= 7 and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1803, 0), 1, 0, "")

                Dim Sql As String
                Sql = " "

                For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                    Sql = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[ParentGroup],[B1] ) " & _
                                                            "VALUES  (" & " " & _
                                                            C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1803, 0) & "," & 7 & "," & i + 1 & _
                                                            ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & _
                                                            "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "

                    Sql = Sql & "," & Val(KpTextBox1.TextBox1.Text) & _
                                                            "," & Val(KpTextBox2.TextBox1.Text) & _
                                                            ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & _
                                                            "','" & Replace(TxtParentGrp.TextBox1.Text, "'", "''") & "' "
                    ' Unlike kinds 1, 3 and 4, B1 here is always built from "N" whatever the
                    ' visibility of TxtParentGrp, while ParentGroup still receives that box's
                    ' text.
                    Sql = Sql & "," & MasterYesNo2TrueFalse("N") & " "
                    Sql = Sql & " )"
                    C_EQ.RunSqlQueryExecute(Sql, 1, 0, "")
                Next

            End If
        End If

    End Sub
End Class
