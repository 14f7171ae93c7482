' Runs bulk printing of purchase quotations (voucher type 27) and purchase orders (voucher type
' 13) using the filter choices held in the ss array. Each method first resolves the chosen print
' format. If the format is Standard and has no P1–P9 settings, it opens the standard design
' dialog. It then builds a Tran1 query from the account, series and date or voucher-number
' filters. Each matching voucher is passed in turn to FrmPrintingPreview, with D_PrinterName,
' D_PrintID and D_PrinterTitle set first. The two methods differ only in voucher type and title
' text.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form


    Private Sub DocPrintBPPurchaseQuotation(ByVal P_PRintID As Integer)
        Dim FormatCode As Long = 0
        ' Looks up the format chosen in ss(7) by name, scoped to voucher type 27; the same code
        ' selects the master1 row read below.
        FormatCode = C_MS.MasterName2Code(ss(7), 105, 27)
        Dim Rs27 As ADODB.Recordset
        Rs27 = New ADODB.Recordset
        Dim ss27 = ""
        Dim VchNo As String
        If UCase(ss(7)) = "STANDARD" Then
            ss27 = "Select * from master1 where code  =" & FormatCode & ""
            Rs27 = C_EQ.RunSqlQueryReturn(ss27, 1)
            ' A Standard format whose P1–P9 fields are all empty has never been laid out, so the
            ' design dialog opens before anything is printed.
            If Rs27.Fields("P1").Value = "" And Rs27.Fields("P2").Value = "" And Rs27.Fields("P3").Value = "" And Rs27.Fields("P4").Value = "" And Rs27.Fields("P5").Value = "" And Rs27.Fields("P6").Value = "" And Rs27.Fields("P7").Value = "" And Rs27.Fields("P8").Value = "" And Rs27.Fields("P9").Value = "" Then
                ' V1 of the format row holds the voucher type, which is turned into the long name
                ' shown in the dialog title.
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Rs27.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(Rs27.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            ' The two-second pause and DoEvents run for every Standard format, whether or not the
            ' dialog was shown.
            System.Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Called again, outside the Standard branch, so the format and copy-title choice are set
        ' on every path before printing starts.
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        ' TType and TRegion come from the master1 row that Tran1.V3 points to and decide the tax
        ' type passed to the preview.
        ss27 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ss27 = ss27 & " where vchtype = " & 27 & ""
        ' ss(0) picks the account filter on v1: All adds nothing, ONE uses the account named in
        ' ss(2), GROUP uses the group in ss(1), and SELECTED uses the list already held in
        ' TempSelectedAccount.
        If ss(0) = "All" Then
            ss27 = ss27 & ""
        ElseIf ss(0) = "ONE" Then
            ss27 = ss27 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' The -1 is added after getAccGrp's text, so the IN list is never empty; this expects
            ' that text to be empty or to end with a comma.
            ss27 = ss27 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            ss27 = ss27 & " and v1 in (" & TempSelectedAccount & ")"

        End If
        If ss(6) = "--All Series--" Then
            ss27 = ss27 & ""
        Else
            ' The series name is resolved within voucher type 27, so the same series name under
            ' another voucher type does not match.
            ss27 = ss27 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 27) & "  "
        End If

        ' ss(4) and ss(5) are the lower and upper bounds, both inclusive; they are read as dates
        ' or as voucher numbers depending on ss(3).
        If ss(3) = "Date" Then
            ss27 = ss27 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' Voucher numbers are compared as trimmed text with quotes doubled, so the order is by
            ' string: with bounds 1 and 5, voucher 10 falls inside.
            ss27 = ss27 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' This ordering sets the sequence in which the vouchers reach the printer.
        ss27 = ss27 & " order by dated,VchNo,vchcode"
        Rs27 = C_EQ.RunSqlQueryReturn(ss27, 1)
        If Rs27.RecordCount > 0 Then
            While Rs27.EOF = False
                VchNo = Trim(Rs27.Fields("VchNo").Value)
                D_PrinterTitle = "Purchase Quotation Invoice - " & VchNo

                ' Only a TType of 2 gives a nonzero tax type, equal to TRegion plus one; for
                ' example, TRegion 1 gives 2 and a blank TRegion gives 1.
                If Rs27.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(Rs27.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If

                ' Runs before the preview for each voucher, using the same voucher code and format
                ' that the preview receives.
                CheckEmailOrRALBETOOption(Rs27.Fields("Vchcode").Value, FormatCode)

                ' ss(8) is the copy count and ss(13) the copy-title choice; Val turns non-numeric
                ' text into 0.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = Rs27.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Rs27.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Rs27.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                ' Shown modally, so vouchers are handled one after another, and the form is
                ' disposed after each one so the next voucher gets a fresh instance.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                Rs27.MoveNext()
            End While
        End If
    End Sub

    Private Sub DocPrintBPPurchaseOrder(ByVal P_PRintID As Integer)
        Dim FormatCode As Long = 0
        ' The same flow as the quotation routine, but for voucher type 13; the format, series and
        ' Tran1 filter all use 13.
        FormatCode = C_MS.MasterName2Code(ss(7), 105, 13)
        Dim Rs13 As ADODB.Recordset
        Rs13 = New ADODB.Recordset
        Dim ss13 = ""
        Dim VchNo As String
        If UCase(ss(7)) = "STANDARD" Then
            ss13 = "Select * from master1 where code  =" & FormatCode & ""
            Rs13 = C_EQ.RunSqlQueryReturn(ss13, 1)
            ' An empty P1–P9 set opens the Standard design dialog before the first purchase order
            ' is printed.
            If Rs13.Fields("P1").Value = "" And Rs13.Fields("P2").Value = "" And Rs13.Fields("P3").Value = "" And Rs13.Fields("P4").Value = "" And Rs13.Fields("P5").Value = "" And Rs13.Fields("P6").Value = "" And Rs13.Fields("P7").Value = "" And Rs13.Fields("P8").Value = "" And Rs13.Fields("P9").Value = "" Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Rs13.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(Rs13.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = FormatCode
                C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            System.Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If
        C_CI.SetPrintFormatCode(FormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        ss13 = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ss13 = ss13 & " where vchtype = " & 13 & ""
        If ss(0) = "All" Then
            ss13 = ss13 & ""
        ElseIf ss(0) = "ONE" Then
            ss13 = ss13 & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' As in the quotation routine, -1 keeps the IN list from being empty.
            ss13 = ss13 & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            ss13 = ss13 & " and v1 in (" & TempSelectedAccount & ")"

        End If
        If ss(6) = "--All Series--" Then
            ss13 = ss13 & ""
        Else
            ss13 = ss13 & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 13) & "  "
        End If

        If ss(3) = "Date" Then
            ss13 = ss13 & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ss13 = ss13 & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ss13 = ss13 & " order by dated,VchNo,vchcode"
        Rs13 = C_EQ.RunSqlQueryReturn(ss13, 1)
        If Rs13.RecordCount > 0 Then
            While Rs13.EOF = False
                VchNo = Trim(Rs13.Fields("VchNo").Value)
                ' The title carries the trimmed voucher number, so each print job is named after
                ' its order.
                D_PrinterTitle = "Purchase Order Invoice - " & VchNo
                If Rs13.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(Rs13.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If

                CheckEmailOrRALBETOOption(Rs13.Fields("Vchcode").Value, FormatCode)

                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = Rs13.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Rs13.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Rs13.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                Rs13.MoveNext()
            End While
        End If
    End Sub

End Class
