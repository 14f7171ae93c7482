' Batch-prints debit notes (voucher type 17) and credit notes (voucher type 18) through two
' near-identical methods that differ only in voucher type and print title. Each one resolves a
' print-format master code from ss(7). For the "STANDARD" format with an empty layout, it first
' opens the design form. It then sets the shared print state, builds a Tran1 query from the filter
' values in ss, and opens FrmPrintingPreview once per matching voucher. Any exception ends the run
' and goes to ErrorToText.
Imports System.Drawing.Printing
Imports GALRAZO.KpConstants

Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every debit note matched by the filter, one modal preview per voucher, in date,
    ''' number and code order.
    ''' </summary>
    Private Sub DocPrintBPDebitNote(ByVal P_PRintID As Integer)
        Dim MastCode As Long = 0
        ' Type 105 with voucher type 17 selects the debit-note format; this code is reused for the
        ' designer, the format setting and each preview.
        MastCode = C_MS.MasterName2Code(ss(7), 105, 17)
        Dim rsHead As ADODB.Recordset
        rsHead = New ADODB.Recordset
        Dim strSql, strSql1, vchno As String
        Dim pcode As Long
        Try
            strSql = ""
            ' UCase makes the match case-insensitive, so "Standard" also qualifies.
            If UCase(ss(7)) = "STANDARD" Then
                strSql = "Select * from master1 where code  =" & MastCode
                rsHead = C_EQ.RunSqlQueryReturn(strSql, 1)
                ' The designer opens only when all nine P fields are empty. If no master row
                ' exists for MastCode, reading Fields raises an error, and the Catch ends the
                ' whole method.
                If rsHead.Fields("P1").Value = "" And rsHead.Fields("P2").Value = "" And rsHead.Fields("P3").Value = "" And rsHead.Fields("P4").Value = "" And rsHead.Fields("P5").Value = "" And rsHead.Fields("P6").Value = "" And rsHead.Fields("P7").Value = "" And rsHead.Fields("P8").Value = "" And rsHead.Fields("P9").Value = "" Then
                    With frmAccStdPrintDesign
                        ' The title shows the long name of the voucher type stored in V1 of the
                        ' format row.
                        .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(rsHead.Fields("V1").Value)) & ")  "
                        .tmpVchType = Val(rsHead.Fields("V1").Value)
                        .ModMasterCode = MastCode
                        C_CI.SetPrintFormatCode(MastCode, ss(13))
                        .MasterType = 105
                        .PrintingTypeInvAccount = 1
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                End If
                ' This two-second pause and message pump run on the UI thread after any STANDARD
                ' check, whether or not the designer was shown.
                Threading.Thread.Sleep(2000)
                System.Windows.Forms.Application.DoEvents()
            End If
            ' The format is set again after the designer, so printing uses it even when the
            ' designer was skipped.
            C_CI.SetPrintFormatCode(MastCode, ss(13))
            C_CI.CurrentPrintCopyNumber(1)
            ' D_PrinterName and D_PrintID are shared fields set once, before the loop, and hold
            ' for every voucher in this run.
            D_PrinterName = ss(9)
            D_PrintID = P_PRintID
            strSql1 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
            strSql1 += " where vchtype = " & 17 & ""
            ' An ss(0) value other than the four handled ones adds no account filter, the same as
            ' "All".
            If ss(0) = "All" Then
                strSql1 += ""
            ElseIf ss(0) = "ONE" Then
                strSql1 += " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
            ElseIf ss(0) = "GROUP" Then
                ' The getAccGrp text is followed directly by -1, so an empty result gives
                ' "parentgrp in (-1)"; any other result must end in a separator for the SQL to
                ' parse.
                strSql1 += " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
            ElseIf ss(0) = "SELECTED" Then
                strSql1 += " and v1 in (" & TempSelectedAccount & ")"
            End If
            If ss(6) = "--All Series--" Then
                strSql1 += ""
            Else
                ' The series name is resolved within voucher type 17, so the same name can map to
                ' a different code in the credit-note method.
                strSql1 += " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 17) & "  "
            End If

            If ss(3) = "Date" Then
                ' Both bounds are inclusive. CDate throws on text that is not a date, which stops
                ' the run through the Catch.
                strSql1 += " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
            ElseIf ss(3) = "Voucher" Then
                ' This is a text comparison on trimmed numbers: a range of "1" to "5" also takes
                ' "10", since "10" sorts between them. Quotes are doubled so the bounds stay
                ' inside the literals.
                strSql1 += " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
            End If
            strSql1 &= " order by dated,VchNo,vchcode"
            rsHead = C_EQ.RunSqlQueryReturn(strSql1, 1)
            If rsHead.RecordCount > 0 Then
                ' The recordset is walked once; MoveNext at the end of each pass is what lets the
                ' loop reach EOF.
                Do While rsHead.EOF = False
                    vchno = Trim(rsHead.Fields("VchNo").Value)
                    D_PrinterTitle = "DR_NOTE - " & vchno
                    ' Called before each preview with that voucher's code and the format code.
                    CheckEmailOrRALBETOOption(rsHead.Fields("Vchcode").Value, MastCode)
                    With FrmPrintingPreview
                        .P_TaxType = 0
                        ' Val gives 0 for non-numeric copy text.
                        .Copies = Val(ss(8))
                        .PrintCopyTitle = Val(ss(13))
                        .P_FormatName = ss(7)
                        .SeriesCode = rsHead.Fields("SeriesCode").Value
                        .VchCode = rsHead.Fields("Vchcode").Value
                        .VchType = rsHead.Fields("VchType").Value
                        .MasterFormatCode = MastCode
                        .MastType = 105
                        .P_ProcessCode = 0
                        ' ShowDialog blocks, so the next voucher waits until this preview closes.
                        ' After Dispose, the next use of the default FrmPrintingPreview instance
                        ' creates a fresh form.
                        .ShowDialog()
                        .Dispose()
                    End With
                    rsHead.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' One failed voucher skips all later ones; vouchers printed before it stay printed.
            ErrorToText(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Credit-note twin of DocPrintBPDebitNote; it differs only in voucher type 18 and the
    ''' "CR_NOTE" title.
    ''' </summary>
    Private Sub DocPrintBPCreditNote(ByVal P_PRintID As Integer)
        Dim MastCode As Long = 0
        ' Voucher type 18 selects the credit-note format under master type 105.
        MastCode = C_MS.MasterName2Code(ss(7), 105, 18)
        Dim rsHead As ADODB.Recordset
        rsHead = New ADODB.Recordset
        Dim strSql, strSql1, vchno As String
        Dim pcode As Long
        Try
            strSql = ""
            If UCase(ss(7)) = "STANDARD" Then
                strSql = "Select * from master1 where code  =" & MastCode
                rsHead = C_EQ.RunSqlQueryReturn(strSql, 1)
                If rsHead.Fields("P1").Value = "" And rsHead.Fields("P2").Value = "" And rsHead.Fields("P3").Value = "" And rsHead.Fields("P4").Value = "" And rsHead.Fields("P5").Value = "" And rsHead.Fields("P6").Value = "" And rsHead.Fields("P7").Value = "" And rsHead.Fields("P8").Value = "" And rsHead.Fields("P9").Value = "" Then
                    With frmAccStdPrintDesign
                        .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(rsHead.Fields("V1").Value)) & ")  "
                        .tmpVchType = Val(rsHead.Fields("V1").Value)
                        .ModMasterCode = MastCode
                        C_CI.SetPrintFormatCode(MastCode, ss(13))
                        .MasterType = 105
                        .PrintingTypeInvAccount = 1
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                End If
                ' Same unconditional pause and message pump as in the debit-note method.
                Threading.Thread.Sleep(2000)
                System.Windows.Forms.Application.DoEvents()
            End If
            C_CI.SetPrintFormatCode(MastCode, ss(13))
            C_CI.CurrentPrintCopyNumber(1)
            D_PrinterName = ss(9)
            D_PrintID = P_PRintID
            strSql1 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
            strSql1 += " where vchtype = " & 18 & ""
            If ss(0) = "All" Then
                strSql1 += ""
            ElseIf ss(0) = "ONE" Then
                strSql1 += " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
            ElseIf ss(0) = "GROUP" Then
                strSql1 += " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
            ElseIf ss(0) = "SELECTED" Then
                strSql1 += " and v1 in (" & TempSelectedAccount & ")"
            End If
            If ss(6) = "--All Series--" Then
                strSql1 += ""
            Else
                ' Series lookup within voucher type 18.
                strSql1 += " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 18) & "  "
            End If
            If ss(3) = "Date" Then
                strSql1 += " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
            ElseIf ss(3) = "Voucher" Then
                strSql1 += " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
            End If
            strSql1 &= " order by dated,VchNo,vchcode"
            rsHead = C_EQ.RunSqlQueryReturn(strSql1, 1)
            If rsHead.RecordCount > 0 Then
                Do While rsHead.EOF = False
                    vchno = Trim(rsHead.Fields("VchNo").Value)
                    ' The title set here is the shared D_PrinterTitle, replaced for each voucher
                    ' before its preview.
                    D_PrinterTitle = "CR_NOTE - " & vchno
                    CheckEmailOrRALBETOOption(rsHead.Fields("Vchcode").Value, MastCode)
                    With FrmPrintingPreview
                        .P_TaxType = 0
                        .Copies = Val(ss(8))
                        .PrintCopyTitle = Val(ss(13))
                        .P_FormatName = ss(7)
                        .SeriesCode = rsHead.Fields("SeriesCode").Value
                        .VchCode = rsHead.Fields("Vchcode").Value
                        .VchType = rsHead.Fields("VchType").Value
                        .MasterFormatCode = MastCode
                        .MastType = 105
                        .P_ProcessCode = 0
                        ' Each preview is modal and disposed, matching the debit-note loop.
                        .ShowDialog()
                        .Dispose()
                    End With
                    rsHead.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' Errors are logged, not rethrown, so the caller gets no failure signal.
            ErrorToText(ex)
        End Try
    End Sub

End Class
