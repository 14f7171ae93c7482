' Writes the accounting check lines for one imported voucher grid row into the VchAccountCheck
' table through GlobalConstant.C_EQ.RunTmpSqlQueryExecute. vchAcconting_check takes the shared
' counter Ak as its starting line number. It inserts the row's main posting only when
' STypes.TaxInclu is set and TaxType is 2, then inserts either one IGST line (Region 1) or a CGST
' and an SGST line (Region 0), numbering tax lines in a 100-offset range. At the end it writes Ak
' back past the last number used, so the next call continues the numbering. The voucher type in
' InventryVchtype chooses which amount column each entry fills and the sign of its balance.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports BarcodeLib


Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowNo selects the vchData.GridInfo entry whose account and amounts are written; it is passed
    ''' ByRef but only read here. The routine also reads InventryVchtype, FormID, vchData.SeriesCode
    ''' and GlobalConstant.tmpCurrencyConRate, so these must describe the current voucher before the
    ''' call.
    ''' </summary>
    Private Sub vchAcconting_check(ByRef RowNo As Int32)

        Dim RsQueryExecute As New ADODB.Recordset
        Dim RsAccCheck As New ADODB.Recordset
        Dim Sql As String
        Dim i As Integer

        ' i starts at the shared counter Ak and numbers the main line; tax lines use 100 + i,
        ' which puts them in a separate number range.
        i = Ak

        ' The main posting line is written only for tax-inclusive pricing with tax type 2;
        ' otherwise no main line is inserted, though i is still advanced below.
        If STypes.TaxInclu = True And STypes.TaxType = 2 Then

            If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or
               InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then


                ' FormID has its single quotes doubled so it stays inside its SQL string literal,
                ' while numbers are concatenated as text. For AfterDiscount 1000 and a conversion
                ' rate of 2, the values after the account are 1000, 0, -1000, 1, 2000, 0, -2000,
                ' 0: the amount fills the first column with a negated balance, then the same
                ' pattern repeats in converted currency. The literal 1 after FormID sets this line
                ' apart from tax lines, which use 3.
                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',1," & i & ", " & vchData.SeriesCode & ", " &
                       InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostName & "," & vchData.GridInfo(RowNo).AfterDiscount &
                       "  ,0, " & vchData.GridInfo(RowNo).AfterDiscount * -1 & ", 1 ," & vchData.GridInfo(RowNo).AfterDiscount * GlobalConstant.tmpCurrencyConRate &
                       "  ,0, " & (vchData.GridInfo(RowNo).AfterDiscount * GlobalConstant.tmpCurrencyConRate) * -1 & ",0)"

            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
                InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
                InventryVchtype = 10 Then


                ' This group of voucher types mirrors the entry. With the same 1000 and rate 2 the
                ' values are 0, 1000, 1000, 1, 0, 2000, 2000, 0, so the amount moves to the second
                ' column and the balance is positive.
                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',1," & i & ", " & vchData.SeriesCode & ", " &
                    InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostName & ", 0," & vchData.GridInfo(RowNo).AfterDiscount &
                      "  , " & vchData.GridInfo(RowNo).AfterDiscount & ", 1 , 0," & vchData.GridInfo(RowNo).AfterDiscount * GlobalConstant.tmpCurrencyConRate &
                    "  , " & (vchData.GridInfo(RowNo).AfterDiscount * GlobalConstant.tmpCurrencyConRate) & ",0)"

            End If
            ' Runs inside the TaxInclu block, so it executes only when the main line applies.
            RsQueryExecute = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)

        End If

        ' Advanced even when no main line was written, so the first tax line is always numbered
        ' 100 + Ak + 1.
        i = i + 1

        ' Region 1 writes one IGST line and Region 0 writes CGST and SGST lines. Any other value
        ' writes no tax line, but Ak is still updated at the end.
        If STypes.Region = 1 Then

            If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or
               InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then


                ' Same column layout as the main line, with the IGST posting account and IGSTAmt
                ' in place of AfterDiscount and 3 in place of 1. For Ak 5 this line is numbered
                ' 106.
                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " &
                vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_IGST &
                "," & vchData.GridInfo(RowNo).IGSTAmt & "  ,0, " & vchData.GridInfo(RowNo).IGSTAmt * -1 & ", 1 ," & vchData.GridInfo(RowNo).IGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  ,0, " & (vchData.GridInfo(RowNo).IGSTAmt * GlobalConstant.tmpCurrencyConRate) * -1 & ",0)"

            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
                InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
                InventryVchtype = 10 Then

                 ' Mirrored side for the second voucher-type group: the IGST amount goes in the
                 ' second column with a positive balance.
                 Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " &
                vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_IGST &
                ", 0," & vchData.GridInfo(RowNo).IGSTAmt & "  , " & vchData.GridInfo(RowNo).IGSTAmt & ", 1 , 0," & vchData.GridInfo(RowNo).IGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  , " & (vchData.GridInfo(RowNo).IGSTAmt * GlobalConstant.tmpCurrencyConRate) & ",0)"

            End If
            RsQueryExecute = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)

            i = i + 1

        ElseIf STypes.Region = 0 Then
            '**********************************************************************************************************

            If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or
               InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' The CGST line comes first at 100 + i; with Ak 5 it is 106 and the SGST line
                ' below is 107.
                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " & vchData.SeriesCode &
                ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_CGST &
                "," & vchData.GridInfo(RowNo).CGSTAmt & "  ,0, " & vchData.GridInfo(RowNo).CGSTAmt * -1 & ", 1 ," & vchData.GridInfo(RowNo).CGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  ,0, " & (vchData.GridInfo(RowNo).CGSTAmt * GlobalConstant.tmpCurrencyConRate) * -1 & ",0)"

            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
                InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
                InventryVchtype = 10 Then


                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " & vchData.SeriesCode &
                ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_CGST &
                ", 0," & vchData.GridInfo(RowNo).CGSTAmt & "  , " & vchData.GridInfo(RowNo).CGSTAmt & ", 1 , 0," & vchData.GridInfo(RowNo).CGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  , " & (vchData.GridInfo(RowNo).CGSTAmt * GlobalConstant.tmpCurrencyConRate) & ",0)"

            End If
            RsQueryExecute = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)

            ' Moves past the CGST number so the SGST line takes the next one.
            i = i + 1

            '************************************************************************************************************************
            If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or
               InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' SGST follows the same column layout and sign rules as the CGST line, using its
                ' own posting account and SGSTAmt.
                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " & vchData.SeriesCode &
                ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_SGST &
                "," & vchData.GridInfo(RowNo).SGSTAmt & "  ,0, " & vchData.GridInfo(RowNo).SGSTAmt * -1 & ", 1 ," & vchData.GridInfo(RowNo).SGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  ,0, " & (vchData.GridInfo(RowNo).SGSTAmt * GlobalConstant.tmpCurrencyConRate) * -1 & ",0)"

            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
                InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
                InventryVchtype = 10 Then

                Sql = "Insert into  VchAccountCheck VALUES ('" & Replace(FormID, "'", "''") & "',3," & 100 + i & ", " & vchData.SeriesCode &
                ", " & InventryVchtype & "," & vchData.GridInfo(RowNo).AccPostTax_SGST &
                ", 0," & vchData.GridInfo(RowNo).SGSTAmt & "  , " & vchData.GridInfo(RowNo).SGSTAmt & ", 1 , 0," & vchData.GridInfo(RowNo).SGSTAmt * GlobalConstant.tmpCurrencyConRate &
                "  , " & (vchData.GridInfo(RowNo).SGSTAmt * GlobalConstant.tmpCurrencyConRate) & ",0)"

            End If

            RsQueryExecute = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)

            '***********************************************************************************************************

            i = i + 1

        End If


        ' Stores the next start one step beyond i. Trace for Ak 5: Region 0 gives main 5, CGST
        ' 106, SGST 107, i ends at 8 and Ak becomes 9; Region 1 gives IGST 106 and Ak 8; any other
        ' region gives Ak 7.
        Ak = i + 1
    End Sub

End Class
