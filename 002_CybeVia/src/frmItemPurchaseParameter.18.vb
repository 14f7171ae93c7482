' Fills a grid row's BCN and batch cells with a generated code. It keeps generating new codes
' until one clashes neither with another filled row of the grid nor with a row already stored in
' ItemParameterDetails. AutugenrateBCN works on the grid's current row and RegenrateBCN on a row
' index the caller gives; otherwise their steps match. The field tmpAlphanumeric_Type picks the
' scheme: 0 draws random letters and digits, 1 draws random digits, and any other value takes the
' next value of the shared AutoNumber counter behind the prefix, padded with zeros. Each clash
' jumps back to the label at the top of the method, so in the counter scheme every retry uses up
' one more number.
Imports GALRAZO.DataSource
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
' Every clash found further down jumps back here. There is no retry limit, so the method returns
' only once a code passes every check.
ReCreateAutoNumber:
        If tmpAlphanumeric_Type = 0 Or tmpAlphanumeric_Type = 1 Then
            Dim AutoChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
            Dim NumberChars = "0123456789".ToCharArray()
            Dim random As New Random()
            Dim result As String = String.Empty
            ' Runs until the random part fills the width left after the prefix: width 8 and prefix
            ' "AB" give 6 random characters. A prefix as long as the width or longer leaves the
            ' code as the prefix alone.
            While result.Length < (AutonumberWidth - Len(prefix))
                If tmpAlphanumeric_Type = 0 Then
                    ' In scheme 0 a pass adds a character only half the time, so the loop runs
                    ' about twice as often but ends at the same length.
                    If random.[Next](0, 2) = 0 Then
                        result += AutoChars(random.[Next](0, AutoChars.Length))
                    End If
                End If
                If tmpAlphanumeric_Type = 1 Then
                    result += NumberChars(random.[Next](0, NumberChars.Length))
                End If
            End While
            ' Random codes store 0 in the auto-number cell, whereas the counter scheme stores the
            ' number it used.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix & result
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = prefix & result
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            End If
        Else
            ' The counter is raised before use and kept across calls and retries, so a clash moves
            ' on to the next number instead of reusing the one that clashed.
            AutoNumber = AutoNumber + 1
            Dim tmpPrefix$
            ' In Visual Basic an empty string also equals Nothing, so both a missing and an empty
            ' prefix become "1". Width 6 and AutoNumber 7 then give "100007".
            If prefix = Nothing Then
                tmpPrefix = "1"
            Else
                tmpPrefix = prefix
            End If

            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                ' With prefix "AB", width 8 and AutoNumber 42, this gives "AB000042". A prefix
                ' longer than the width leaves no room for padding, so the number follows it
                ' unpadded. A number wider than the room left is not cut.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                ' Records which counter value produced the code, beside the code itself.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            End If
        End If
        ' Walks the rows in order and stops at the first row whose Param1 cell is empty, taken as
        ' the end of the filled rows.
        Dim I = 0
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then Exit For
            ' When both columns are visible, only BCN is checked; batch numbers are checked only
            ' while the BCN column is hidden.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then
                For r = I + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(r).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(r).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value Then
                        If I = KpGridW1.Grid.CurrentRow.Index OrElse r = KpGridW1.Grid.CurrentRow.Index Then GoTo ReCreateAutoNumber
                    End If
                Next
                ' Single quotes in the code are doubled so the value stays one SQL string literal.
                ' The lookup uses the current row's code, not row I's, so every filled row repeats
                ' the same query.
                Dim tmp$ = "select top 1 bcn from ItemParameterDetails " & _
                 " where bcn='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value), "'", "''") & "' "
                Dim oRs As New ADODB.Recordset
                oRs = C_EQ.RunSqlQueryReturn(tmp, 1)
                ' A stored row with the same code means the code is taken, so a new one is drawn
                ' from the top.
                If oRs.RecordCount > 0 Then
                    GoTo ReCreateAutoNumber
                End If
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then
                For R = I + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(R).Cells(GrdTag_Batch).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(R).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch).Value Then
                        If I = KpGridW1.Grid.CurrentRow.Index OrElse R = KpGridW1.Grid.CurrentRow.Index Then GoTo ReCreateAutoNumber
                    End If
                Next
                ' Same database lookup as for BCN, against the batchno column.
                Dim tmp$ = "select top 1 batchno from ItemParameterDetails " & _
                 " where batchno='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value), "'", "''") & "' "
                Dim oRs As New ADODB.Recordset
                oRs = C_EQ.RunSqlQueryReturn(tmp, 1)
                If oRs.RecordCount > 0 Then
                    GoTo ReCreateAutoNumber
                End If
            End If
        Next
        ' Lets the window process pending messages before control returns to the caller.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Same steps as AutugenrateBCN, but every write and every clash check targets the row at
    ''' RowIndex instead of the current row, so rows the user has not selected can be given codes.
    ''' </summary>
    Private Sub RegenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer, ByVal RowIndex As Integer)
ReCreateAutoNumber:
        If tmpAlphanumeric_Type = 0 Or tmpAlphanumeric_Type = 1 Then
            Dim AutoChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
            Dim NumberChars = "0123456789".ToCharArray()
            Dim random As New Random()
            Dim result As String = String.Empty
            ' With a width of 10 and prefix "X", nine random characters are drawn; the prefix is
            ' not padded or trimmed in this scheme.
            While result.Length < (AutonumberWidth - Len(prefix))
                If tmpAlphanumeric_Type = 0 Then
                    If random.[Next](0, 2) = 0 Then
                        result += AutoChars(random.[Next](0, AutoChars.Length))
                    End If
                End If
                If tmpAlphanumeric_Type = 1 Then
                    result += NumberChars(random.[Next](0, NumberChars.Length))
                End If
            End While
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value = prefix & result
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value = prefix & result
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            End If
        Else
            ' AutoNumber is the same counter AutugenrateBCN advances, so numbers keep rising
            ' however calls to the two methods are mixed.
            AutoNumber = AutoNumber + 1
            Dim tmpPrefix$
            If prefix = Nothing Then
                tmpPrefix = "1"
            Else
                tmpPrefix = prefix
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                ' With prefix "AB", width 5 and AutoNumber 1234, the padding length is 3, which
                ' the four digits already exceed, so the cell gets "AB1234".
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            End If
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            End If

            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            End If

        End If
        Dim I = 0
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' As above, an empty Param1 cell ends the scan, so rows after it are never compared.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then Exit For
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then
                For r = I + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(r).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(r).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value Then
                        ' A clash triggers a retry only when one of the two matching rows is
                        ' RowIndex.
                        If I = RowIndex OrElse r = RowIndex Then GoTo ReCreateAutoNumber
                    End If
                Next
                ' The lookup is for the code at RowIndex, with quotes doubled as in the other
                ' method.
                Dim tmp$ = "select top 1 bcn from ItemParameterDetails " & _
                 " where bcn='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value), "'", "''") & "'  "
                Dim oRs As New ADODB.Recordset
                oRs = C_EQ.RunSqlQueryReturn(tmp, 1)
                If oRs.RecordCount > 0 Then
                    GoTo ReCreateAutoNumber
                End If
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then
                For R = I + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(R).Cells(GrdTag_Batch).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(R).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch).Value Then
                        ' Same rule for batch numbers: only clashes involving RowIndex send
                        ' control back to the label.
                        If I = RowIndex OrElse R = RowIndex Then GoTo ReCreateAutoNumber
                    End If
                Next

                Dim tmp$ = "select top 1 batchno from ItemParameterDetails " & _
                 " where batchno='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value), "'", "''") & "'  "

                Dim oRs As New ADODB.Recordset
                oRs = C_EQ.RunSqlQueryReturn(tmp, 1)
                ' Any stored batch number equal to the new one forces another draw or the next
                ' counter value.
                If oRs.RecordCount > 0 Then
                    GoTo ReCreateAutoNumber
                End If
            End If
        Next
        Application.DoEvents()
    End Sub

End Class
