' Prints receipt and payment vouchers in bulk, one modal preview per voucher, using the filter
' values held in the form's ss array. Each routine first resolves the chosen print format to a
' master code. If the format is "STANDARD" and none of its layout has been set, it opens the
' standard design dialog. It then registers the format and printer globally, builds a Tran1 query
' from the account, series and date-or-number filters, and walks the matching vouchers in date
' order. The two routines differ only in voucher type, format lookup argument, preview title and
' where the e-mail check falls.
Imports ADODB
Imports GALRAZO
Imports System.Net.Mail
Imports System.Threading.Thread
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    Private Sub AccVchPrintBPReceipt(ByVal P_PRintID As Integer)
        Dim MCod As Long = 0
        ' ss(7) holds the format name; the resulting MCod is used for the layout check, the
        ' print-format registration and every preview opened below.
        MCod = C_MS.MasterName2Code(ss(7), MasterNo.FormatName, 14)
        Dim RsStd As New ADODB.Recordset, SQ As String, VNo As String, SQ1 As String
        SQ = ""
        If UCase(ss(7)) = "STANDARD" Then
            SQ = "Select * from master1 where code  =" & MCod
            RsStd = C_EQ.RunSqlQueryReturn(SQ, 1)
            ' When all nine layout fields P1 to P9 of the format record are empty strings, the
            ' layout is treated as unset and the user must design it before any voucher prints.
            If RsStd.Fields("P1").Value = "" And RsStd.Fields("P2").Value = "" And RsStd.Fields("P3").Value = "" And RsStd.Fields("P4").Value = "" And RsStd.Fields("P5").Value = "" And RsStd.Fields("P6").Value = "" And RsStd.Fields("P7").Value = "" And RsStd.Fields("P8").Value = "" And RsStd.Fields("P9").Value = "" Then
                ' The dialog title and voucher type come from the format's V1 field, so the design
                ' applies to the voucher type the format belongs to.
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(RsStd.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(RsStd.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = MCod
                C_CI.SetPrintFormatCode(MCod, ss(13))
                frmAccStdPrintDesign.MasterType = MasterNo.FormatName
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            ' After any standard format check, whether or not the dialog opened, the thread sleeps
            ' two seconds and then drains pending window messages before printing starts.
            Sleep(2000)
            Application.DoEvents()
        End If
        ' This registers the format again even if it was already set inside the dialog branch, so
        ' non-standard formats are registered too; ss(13) is also passed to each preview as its
        ' copy title.
        C_CI.SetPrintFormatCode(MCod, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        ' The printer name and print ID are written to shared globals, which the preview form
        ' reads rather than taking them as properties.
        GlobalVariables.D_PrinterName = ss(9)
        GlobalVariables.D_PrintID = P_PRintID

        SQ1 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SQ1 = SQ1 & " where vchtype = " & VchType.Receipt & ""

        ' ss(0) picks the account filter on V1. "All" adds nothing, and an unmatched value also
        ' leaves the query unfiltered.
        If ss(0) = "All" Then
            SQ1 = SQ1 & ""
        ElseIf ss(0) = "ONE" Then
            SQ1 = SQ1 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' A trailing -1 is appended to the group list, so the IN clause still parses when
            ' getAccGrp returns an empty string; it then reads "in (-1)".
            SQ1 = SQ1 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQ1 = SQ1 & " and v1 in (" & TempSelectedAccount & ")"
        End If


        If ss(6) = "--All Series--" Then
            SQ1 = SQ1 & ""
        Else
            ' Series names are resolved per voucher type, so the same series name may map to
            ' different codes for receipts and payments.
            SQ1 = SQ1 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), VchType.Receipt) & "  "
        End If
        If ss(3) = "Date" Then
            ' Both date bounds are inclusive; ss(4) and ss(5) must parse with CDate when ss(3) is
            ' "Date".
            SQ1 = SQ1 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' Voucher numbers are compared as left-trimmed text, so "10" sorts before "9". Single
            ' quotes in the bounds are doubled to keep the SQL literal intact.
            SQ1 = SQ1 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' Sorting by date, then number, then vchcode fixes the order in which previews appear.
        SQ1 = SQ1 & " order by dated,VchNo,vchcode"
        RsStd = C_EQ.RunSqlQueryReturn(SQ1, 1)
        If RsStd.RecordCount > 0 Then
            ' Each ShowDialog blocks, so the loop advances to the next voucher only after the user
            ' closes the current preview.
            While RsStd.EOF = False
                VNo = Trim(RsStd.Fields("VchNo").Value)
                GlobalVariables.D_PrinterTitle = "RECEIPT Invoice - " & VNo

                ' The e-mail/RALBETO check runs for each voucher before its preview opens.
                CheckEmailOrRALBETOOption(RsStd.Fields("Vchcode").Value, MCod)

                frmPrintingPreview.P_TaxType = 0
                ' ss(8) is converted with Val, so a non-numeric copy count becomes zero.
                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = RsStd.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = RsStd.Fields("Vchcode").Value
                frmPrintingPreview.VchType = RsStd.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = MCod : frmPrintingPreview.MastType = MasterNo.FormatName
                frmPrintingPreview.P_ProcessCode = 0
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()
                RsStd.MoveNext()
            End While
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the receipt routine for payment vouchers. It uses lookup argument 19 instead of 14,
    ''' VchType.Payment for the voucher filter and the series code, and "PAYMENT" in the printer
    ''' title.
    ''' </summary>
    Private Sub AccVchPrintBPPayment(ByVal P_PRintID As Integer)
        Dim MCod As Long = 0
        MCod = C_MS.MasterName2Code(ss(7), MasterNo.FormatName, 19)
        Dim RsStd As New ADODB.Recordset, SQ As String, VNo As String, SQ1 As String
        SQ = ""
        If UCase(ss(7)) = "STANDARD" Then
            SQ = "Select * from master1 where code  =" & MCod
            RsStd = C_EQ.RunSqlQueryReturn(SQ, 1)
            If RsStd.Fields("P1").Value = "" And RsStd.Fields("P2").Value = "" And RsStd.Fields("P3").Value = "" And RsStd.Fields("P4").Value = "" And RsStd.Fields("P5").Value = "" And RsStd.Fields("P6").Value = "" And RsStd.Fields("P7").Value = "" And RsStd.Fields("P8").Value = "" And RsStd.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(RsStd.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(RsStd.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = MCod
                C_CI.SetPrintFormatCode(MCod, ss(13))
                frmAccStdPrintDesign.MasterType = MasterNo.FormatName
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            Sleep(2000)
            Application.DoEvents()
        End If
        C_CI.SetPrintFormatCode(MCod, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        GlobalVariables.D_PrinterName = ss(9)
        GlobalVariables.D_PrintID = P_PRintID
        SQ1 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SQ1 = SQ1 & " where vchtype = " & VchType.Payment & ""

        If ss(0) = "All" Then
            SQ1 = SQ1 & ""
        ElseIf ss(0) = "ONE" Then
            SQ1 = SQ1 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            SQ1 = SQ1 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQ1 = SQ1 & " and v1 in (" & TempSelectedAccount & ")"
        End If


        If ss(6) = "--All Series--" Then
            SQ1 = SQ1 & ""
        Else
            SQ1 = SQ1 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), VchType.Payment) & "  "
        End If
        If ss(3) = "Date" Then
            SQ1 = SQ1 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            SQ1 = SQ1 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        SQ1 = SQ1 & " order by dated,VchNo,vchcode"
        RsStd = C_EQ.RunSqlQueryReturn(SQ1, 1)
        If RsStd.RecordCount > 0 Then
            While RsStd.EOF = False
                VNo = Trim(RsStd.Fields("VchNo").Value)
                GlobalVariables.D_PrinterTitle = "PAYMENT Invoice - " & VNo

                frmPrintingPreview.P_TaxType = 0
                ' Here the e-mail check runs after P_TaxType is set, while the receipt routine
                ' runs it before touching the preview form.
                CheckEmailOrRALBETOOption(RsStd.Fields("Vchcode").Value, MCod)
                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = RsStd.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = RsStd.Fields("Vchcode").Value
                frmPrintingPreview.VchType = RsStd.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = MCod : frmPrintingPreview.MastType = MasterNo.FormatName
                frmPrintingPreview.P_ProcessCode = 0
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()
                RsStd.MoveNext()
            End While
        End If
    End Sub

End Class
