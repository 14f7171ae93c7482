' Prints receipt and payment vouchers in bulk from the filter choices held in the shared ss array.
' Each routine resolves a print format code from the format name in ss(7), may open the standard
' print design dialog first, then builds a Tran1 query filtered by account, series and a date or
' voucher-number range. Each matching voucher is shown in turn through FrmPrintingPreview, with
' printer name, print ID and title passed through the shared D_PrinterName, D_PrintID and
' D_PrinterTitle fields. The two routines differ in voucher type (14 or 19) and title prefix.
Imports ADODB
Imports KpDocSqlStr

Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form


#Region "Sub ForPrintOption Document"

    Private Sub DocPrintBPReceipt(ByVal P_PRintID As Integer)
        Dim FormatCode As Long = 0
        ' The format is looked up under master type 105 for voucher type 14. This one code feeds
        ' the design dialog, SetPrintFormatCode and every preview's MasterFormatCode.
        FormatCode = C_MS.MasterName2Code(ss(7), 105, 14)
        Dim Rst1 As Recordset
        Dim Str1 As String
        Dim Str2 As String

        Rst1 = New Recordset

        Str1 = ""
        If UCase(ss(7)) = "STANDARD" Then

            Str1 = "Select * from master1 where code  =" & FormatCode
            Rst1 = C_EQ.RunSqlQueryReturn(Str1, 1)
            ' The design dialog opens only when all nine P fields are empty strings. The fields
            ' are read straight away, so the lookup is expected to return a row.
            If Rst1.Fields("P1").Value = "" And Rst1.Fields("P2").Value = "" And Rst1.Fields("P3").Value = "" And Rst1.Fields("P4").Value = "" And Rst1.Fields("P5").Value = "" And Rst1.Fields("P6").Value = "" And Rst1.Fields("P7").Value = "" And Rst1.Fields("P8").Value = "" And Rst1.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Rst1.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(Rst1.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 105
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If

            ' This pause and message pump run whenever the standard format is chosen, whether or
            ' not the dialog was shown.
            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If


        ' The format code is set again here so that it applies on every path, not just after the
        ' dialog. The copy number is reset to 1 before any voucher prints.
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        Str2 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"

        Str2 = Str2 & " where vchtype = " & 14 & ""

        ' ss(0) picks the account filter. "All" adds nothing, "ONE" matches the single account
        ' named in ss(2), "GROUP" matches accounts whose parent group is in getAccGrp(ss(1)) with
        ' -1 appended, and "SELECTED" uses TempSelectedAccount. Any other value leaves all
        ' accounts in.
        If ss(0) = "All" Then Str2 = Str2 & "" Else If ss(0) = "ONE" Then Str2 = Str2 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")" Else If ss(0) = "GROUP" Then Str2 = Str2 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) " Else If ss(0) = "SELECTED" Then Str2 = Str2 & " and v1 in (" & TempSelectedAccount & ")"

        ' Any series other than "--All Series--" is turned into a code for voucher type 14.
        If ss(6) = "--All Series--" Then Str2 = Str2 & "" Else Str2 = Str2 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 14) & "  "

        ' "Date" keeps vouchers dated from ss(4) to ss(5), both ends included.
        If ss(3) = "Date" Then
            Str2 = Str2 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' This is a string comparison on the left-trimmed VchNo, so "10" falls before "9".
            ' Single quotes in the bounds are doubled. Any ss(3) other than "Date" or "Voucher"
            ' adds no range.
            Str2 = Str2 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If

        ' Vouchers print in date order, and by number and code within a date.
        Str2 = Str2 & " order by dated,VchNo,vchcode"
        Rst1 = C_EQ.RunSqlQueryReturn(Str2, 1)

        Dim VchNo As String

        ' Each voucher gets one preview, titled with its trimmed number.
        If Rst1.RecordCount > 0 Then
            Do While Not Rst1.EOF
                VchNo = Trim(Rst1.Fields("VchNo").Value)
                D_PrinterTitle = "Receipt - " & VchNo

                ' CheckEmailOrRALBETOOption runs for each voucher before that voucher's preview.
                Call CheckEmailOrRALBETOOption(Rst1.Fields("Vchcode").Value, FormatCode)

                FrmPrintingPreview.P_TaxType = 0
                ' Val turns a non-numeric ss(8) into 0 copies.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = Rst1.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Rst1.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Rst1.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                ' The preview is modal, so the next voucher waits until this one closes. It is
                ' disposed before the next iteration.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                Rst1.MoveNext()
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Mirrors DocPrintBPReceipt for voucher type 19, titling each job "PAYMENT - " plus the
    ''' voucher number.
    ''' </summary>
    Private Sub DocPrintBPPayment(ByVal P_PRintID As Integer)
        Dim FormatCode As Long = 0
        FormatCode = C_MS.MasterName2Code(ss(7), 105, 19)
        Dim Rst1 As Recordset
        Dim Str1 As String
        Dim Str2 As String

        Rst1 = New Recordset

        Str1 = ""

        ' As with receipts, the design dialog opens only for a standard format whose P1 to P9
        ' fields are all empty, and the pause runs either way.
        If UCase(ss(7)) = "STANDARD" Then
            Str1 = "Select * from master1 where code  =" & FormatCode
            Rst1 = C_EQ.RunSqlQueryReturn(Str1, 1)
            If Rst1.Fields("P1").Value = "" And Rst1.Fields("P2").Value = "" And Rst1.Fields("P3").Value = "" And Rst1.Fields("P4").Value = "" And Rst1.Fields("P5").Value = "" And Rst1.Fields("P6").Value = "" And Rst1.Fields("P7").Value = "" And Rst1.Fields("P8").Value = "" And Rst1.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Rst1.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(Rst1.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 105
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If

            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If

        ' The format code is reapplied and the copy number reset to 1 whichever branch ran above.
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        Str2 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"

        Str2 = Str2 & " where vchtype = " & 19 & ""
        ' The account filter modes are the same as for receipts; an unmatched ss(0) filters
        ' nothing.
        If ss(0) = "All" Then Str2 = Str2 & "" Else If ss(0) = "ONE" Then Str2 = Str2 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")" Else If ss(0) = "GROUP" Then Str2 = Str2 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) " Else If ss(0) = "SELECTED" Then Str2 = Str2 & " and v1 in (" & TempSelectedAccount & ")"

        ' The series code is resolved against voucher type 19.
        If ss(6) = "--All Series--" Then Str2 = Str2 & "" Else Str2 = Str2 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 19) & "  "

        If ss(3) = "Date" Then
            Str2 = Str2 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' The voucher range compares text, so number bounds sort alphabetically rather than
            ' numerically.
            Str2 = Str2 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If

        Str2 = Str2 & " order by dated,VchNo,vchcode"

        Rst1 = C_EQ.RunSqlQueryReturn(Str2, 1)

        Dim VchNo As String

        ' One modal preview runs per payment voucher, in date, number and code order.
        If Rst1.RecordCount > 0 Then
            Do While Not Rst1.EOF
                VchNo = Trim(Rst1.Fields("VchNo").Value)
                D_PrinterTitle = "PAYMENT - " & VchNo

                Call CheckEmailOrRALBETOOption(Rst1.Fields("Vchcode").Value, FormatCode)

                FrmPrintingPreview.P_TaxType = 0
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = Rst1.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Rst1.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Rst1.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                Rst1.MoveNext()
            Loop
        End If
    End Sub

#End Region

End Class
