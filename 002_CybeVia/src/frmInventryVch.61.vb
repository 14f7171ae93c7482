' Sets print-price and print-barcode flags on dg1 rows and scans the grid for a visible column.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Data.SqlClient
Imports WBCXCLib

Partial Public Class frmInventryVch
    Inherits Form

    Private Async Function NextColIndex_Setting() As Task(Of Boolean)
        Dim mcol1 As Integer = -1
        For rowi = 8 To dg1.Rows.Count - 1
            If dg1.Rows(rowi).Visible = True Then
                ' Stepping down from 17, the last visible column seen wins, so mcol1 ends as the
                ' lowest visible index from 9 to 17, or -1 if none is visible.
                For coli = 17 To 9 Step -1
                    If dg1.Columns(coli).Visible = True Then
                        mcol1 = coli
                    End If
                Next
                ' Only the first visible row from index 8 is examined.
                Exit For
            End If
        Next

        Return True
    End Function

    Private Async Function LoadNewItemSetting_Task_vijAsync() As Task(Of Boolean)
        ' Printing is enabled when _expPrn is set, or when a STOCKIN save has a non-empty VNO.
        Dim mprintPrice As Boolean = If(_expPrn = True Or (btnSave.Tag = "STOCKIN" And VNO <> ""), True, False)
        Dim mprintBarCode As Boolean = If(_expPrn = True Or (btnSave.Tag = "STOCKIN" And VNO <> ""), True, False)
        ' When _itp sorts after "D", the grid flags are left unchanged.
        If _itp > "D" Then

        Else
            For i As Integer = 0 To dg1.Rows.Count - 1
                dg1.Item(ColPrnP, i).Value = If(mprintPrice = True, True, False)
                dg1.Item(ColPrnBar, i).Value = If(mprintBarCode = True, True, False)
            Next
        End If
    End Function

End Class
