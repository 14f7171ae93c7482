' Bulk-prints debit-note (voucher type 17) and credit-note (voucher type 18) vouchers chosen by
' the filter values in ss, opening one modal FrmPrintingPreview per matching Tran1 row. The e-mail
' and RALBETO buttons raise a form-level flag, run the normal preview handler, then lower the
' flag. While the flag is up, CheckEmailOrRALBETOOption copies it into UdtSendEmail and
' UdtSendRALBETO for each voucher just before its preview opens. Both print routines share the
' same sequence: resolve the format code, optionally open the standard design dialog, set the
' shared printer globals, build the filtered query, then loop over the vouchers.
Option Strict Off
Option Explicit On

Imports GALRAZO.MasterService
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.CompanyInfo

Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The flag stays True only for the duration of the preview call, so a later plain preview does
    ''' not send anything.
    ''' </summary>
    Private Sub CmdRALBETO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRALBETO.Click
        SendRALBETO = True
        CmdPreview_Click(sender, e)
        SendRALBETO = False
    End Sub
    Private Sub CmdEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEmail.Click
        SendEmail = True
        CmdPreview_Click(sender, e)
        SendEmail = False
    End Sub
    ' Marks the voucher about to be previewed for e-mail and/or RALBETO sending, as the button pressed asked.
    Private Sub CheckEmailOrRALBETOOption(ByVal VchCode As Long, ByVal FormatCode As Long)
        ' Runs for every voucher, so both structures always carry the voucher code currently being
        ' previewed. Only the RALBETO structure also keeps the format code.
        UdtSendEmail.SendEmail = SendEmail
        UdtSendEmail.VchCode = VchCode
        UdtSendRALBETO.SendRALBETO = SendRALBETO
        UdtSendRALBETO.VchCode = VchCode
        UdtSendRALBETO.FormatCode = FormatCode
    End Sub
    Private Sub AccVchPrintBPDebitNote(ByVal P_PRintID As Integer)

        Dim FormatCode As Long = 0

        ' Looks up the format name in ss(7) among masters of type 106 for voucher type 17. The
        ' resulting code drives both the design dialog and the preview.
        FormatCode = C_MS.MasterName2Code(ss(7), 106, 17)

        Dim P_RS As New ADODB.Recordset
        Dim SQLStr As String = ""
        Dim VNo As String

        If UCase(ss(7)) = "STANDARD" Then
            SQLStr = "Select * from master1 where code  =" & FormatCode

            P_RS = C_EQ.RunSqlQueryReturn(SQLStr)
            ' When all nine P fields of the STANDARD format master are empty, the design dialog
            ' opens first so the format can be configured before anything prints.
            If P_RS.Fields("P1").Value = "" And P_RS.Fields("P2").Value = "" And P_RS.Fields("P3").Value = "" And P_RS.Fields("P4").Value = "" And P_RS.Fields("P5").Value = "" And P_RS.Fields("P6").Value = "" And P_RS.Fields("P7").Value = "" And P_RS.Fields("P8").Value = "" And P_RS.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(P_RS.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(P_RS.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 106
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1

                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            P_RS.Close()
            ' This two-second pause and message pump runs whenever the format is STANDARD, whether
            ' or not the dialog was shown.
            Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Applied on every path, including STANDARD formats that already set it inside the dialog
        ' branch. The copy number restarts at 1 for each bulk run.
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)


        D_PrintID = P_PRintID

        SQLStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"

        SQLStr = SQLStr & " where vchtype = " & 17 & ""
        ' ss(0) picks the party filter. "All" adds nothing, and ONE resolves the account name in
        ' ss(2) as a type-2 master. GROUP places the text from getAccGrp directly before "-1"
        ' inside the IN list. SELECTED inserts TempSelectedAccount unchanged. Any other value also
        ' adds no party filter.
        If ss(0) = "All" Then
            SQLStr = SQLStr & ""
        ElseIf ss(0) = "ONE" Then
            SQLStr = SQLStr & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2) & ")"
        ElseIf ss(0) = "GROUP" Then
            SQLStr = SQLStr & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQLStr = SQLStr & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            SQLStr = SQLStr & ""
        Else
            SQLStr = SQLStr & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 17) & "  "
        End If
        ' A "Date" range includes both ends. A "Voucher" range compares left-trimmed VchNo as
        ' text, with quotes doubled. For example, from "2" to "10" matches nothing, because "2"
        ' sorts after "10". Any other ss(3) value applies no range.
        If ss(3) = "Date" Then

            SQLStr = SQLStr & " and dated >= " & KP_DateQry(CDate(ss(4))) & "  and dated <= " & KP_DateQry(CDate(ss(5))) & "  "
        ElseIf ss(3) = "Voucher" Then

            SQLStr = SQLStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "

        End If

        ' Sorting by date, then number, then code makes the previews appear in chronological
        ' order.
        SQLStr = SQLStr & " order by dated,VchNo,vchcode"

        P_RS = C_EQ.RunSqlQueryReturn(SQLStr)

        If P_RS.RecordCount > 0 Then

            ' Each ShowDialog blocks, so the next voucher is prepared only after the user closes
            ' the current preview.
            While Not P_RS.EOF

                VNo = Trim(P_RS.Fields("VchNo").Value)
                D_PrinterTitle = "DR_NOTE Invoice - " & VNo

                FrmPrintingPreview.P_TaxType = 0
                ' Called before the preview opens, so the send flags and voucher code refer to
                ' this row.
                CheckEmailOrRALBETOOption(P_RS.Fields("Vchcode").Value, FormatCode)

                ' Val returns 0 when ss(8) or ss(13) is not numeric.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = P_RS.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = P_RS.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = P_RS.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                ' Disposing after each voucher means the next use of the default
                ' FrmPrintingPreview instance starts with a fresh form, so no state carries over
                ' between vouchers.
                FrmPrintingPreview.Dispose()

                P_RS.MoveNext()
            End While
        End If
        P_RS.Close()
    End Sub
    ''' <summary>
    ''' Same steps as the debit-note routine, but for voucher type 18 with a CR_NOTE title. Any
    ''' change to one routine usually needs the matching change in the other.
    ''' </summary>
    Private Sub AccVchPrintBPCreditNote(ByVal P_PRintID As Integer)

        Dim FormatCode As Long = 0

        FormatCode = C_MS.MasterName2Code(ss(7), 106, 18)

        Dim P_RS As New ADODB.Recordset
        Dim SQLStr As String = ""
        Dim VNo As String

        If UCase(ss(7)) = "STANDARD" Then
            SQLStr = "Select * from master1 where code  =" & FormatCode

            P_RS = C_EQ.RunSqlQueryReturn(SQLStr)
            If P_RS.Fields("P1").Value = "" And P_RS.Fields("P2").Value = "" And P_RS.Fields("P3").Value = "" And P_RS.Fields("P4").Value = "" And P_RS.Fields("P5").Value = "" And P_RS.Fields("P6").Value = "" And P_RS.Fields("P7").Value = "" And P_RS.Fields("P8").Value = "" And P_RS.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(P_RS.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(P_RS.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 106
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1

                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            P_RS.Close()
            Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)


        D_PrintID = P_PRintID

        SQLStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"

        ' Type 18 also feeds the series lookup below, so the series name is resolved within
        ' credit-note series.
        SQLStr = SQLStr & " where vchtype = " & 18 & ""
        If ss(0) = "All" Then
            SQLStr = SQLStr & ""
        ElseIf ss(0) = "ONE" Then
            SQLStr = SQLStr & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2) & ")"
        ElseIf ss(0) = "GROUP" Then
            SQLStr = SQLStr & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQLStr = SQLStr & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            SQLStr = SQLStr & ""
        Else
            SQLStr = SQLStr & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 18) & "  "
        End If
        If ss(3) = "Date" Then

            SQLStr = SQLStr & " and dated >= " & KP_DateQry(CDate(ss(4))) & "  and dated <= " & KP_DateQry(CDate(ss(5))) & "  "
        ElseIf ss(3) = "Voucher" Then

            SQLStr = SQLStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "

        End If

        SQLStr = SQLStr & " order by dated,VchNo,vchcode"

        P_RS = C_EQ.RunSqlQueryReturn(SQLStr)

        ' Same loop as above: the flags are set, then the preview properties are set, then one
        ' modal preview opens per credit note in date order.
        If P_RS.RecordCount > 0 Then

            While Not P_RS.EOF

                VNo = Trim(P_RS.Fields("VchNo").Value)
                D_PrinterTitle = "CR_NOTE Invoice - " & VNo

                CheckEmailOrRALBETOOption(P_RS.Fields("Vchcode").Value, FormatCode)
                FrmPrintingPreview.P_TaxType = 0
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = P_RS.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = P_RS.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = P_RS.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()

                P_RS.MoveNext()
            End While
        End If
        ' Closed on every path, including when no vouchers matched.
        P_RS.Close()
    End Sub
End Class
