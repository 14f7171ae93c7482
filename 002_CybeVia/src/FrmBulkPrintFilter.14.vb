' Bulk-prints journal (voucher type 16) and contra (voucher type 15) vouchers chosen by the filter
' values held in ss. Each method resolves a print format code from ss(7). It may first open the
' standard-format design dialog. It then sets the shared printer globals D_PrinterName and
' D_PrintID and builds one SQL query from the account, series and date or voucher-number filters.
' Finally it opens FrmPrintingPreview modally for each matching voucher in turn.
Imports System.Data.OleDb
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    Private Sub DocPrintBPJournal(ByVal P_PRintID As Integer)
        Dim J_MasterFormatCode As Long = 0
        ' The format code is looked up with master type 105 and voucher type 16, the same pair
        ' later given to FrmPrintingPreview through MastType and VchType.
        J_MasterFormatCode = C_MS.MasterName2Code(ss(7), 105, 16)
        Dim PRS As ADODB.Recordset
        PRS = New ADODB.Recordset
        Dim QRY As String = "", VchNo As String
        ' The comparison ignores case, so "standard" or "Standard" in ss(7) also takes this path.
        If UCase(ss(7)) = "STANDARD" Then '----------------Standard Format-------------------------
            QRY = "Select * from master1 where code  =" & J_MasterFormatCode
            PRS = C_EQ.RunSqlQueryReturn(QRY, 1)
            ' The design dialog opens only when all nine P fields of the format record are empty.
            ' If even one holds text, the existing layout is used as it is.
            If PRS.Fields("P1").Value = "" And PRS.Fields("P2").Value = "" And PRS.Fields("P3").Value = "" And PRS.Fields("P4").Value = "" And PRS.Fields("P5").Value = "" And PRS.Fields("P6").Value = "" And PRS.Fields("P7").Value = "" And PRS.Fields("P8").Value = "" And PRS.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(PRS.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(PRS.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = J_MasterFormatCode
                C_CI.SetPrintFormatCode(J_MasterFormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 105
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            ' Blocks for two seconds, then processes pending window messages before the voucher
            ' query runs.
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If
        ' Set again on every path, because the call inside the dialog branch runs only when that
        ' branch is taken.
        C_CI.SetPrintFormatCode(J_MasterFormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        QRY = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        QRY &= " where vchtype = " & 16 & ""
        ' An ss(0) of "All", or any value not matched here, adds no account filter.
        If ss(0) = "All" Then
            QRY &= ""
        ElseIf ss(0) = "ONE" Then
            QRY &= " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' The text returned by getAccGrp is followed directly by -1. If it returns "5,7,", the
            ' list becomes in (5,7,-1), and an empty return still leaves the valid list in (-1).
            QRY &= " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            QRY &= " and v1 in (" & TempSelectedAccount & ")"
        End If
        If ss(6) = "--All Series--" Then
            QRY &= ""
        Else
            QRY &= " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 16) & "  "
        End If
        If ss(3) = "Date" Then
            ' Both ends are inclusive, so ss(4) and ss(5) must parse with CDate when the range
            ' type is Date.
            QRY &= " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' VchNo is compared as text after left-trimming, so with ss(4)="1" and ss(5)="2" a
            ' voucher numbered "10" falls inside the range. Single quotes in the bounds are
            ' doubled before they are concatenated into the query.
            QRY &= " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' The sort fixes print order: by date, then by voucher number, then by voucher code.
        QRY &= " order by dated,VchNo,vchcode"
        PRS = C_EQ.RunSqlQueryReturn(QRY, 1)
        ' An empty result prints nothing and shows no dialog.
        If PRS.RecordCount > 0 Then
            While Not PRS.EOF
                VchNo = Trim(PRS.Fields("VchNo").Value)
                D_PrinterTitle = "JOURNAL - " & VchNo
                ' Runs once per voucher before the preview, using that voucher's code and the
                ' resolved format code.
                CheckEmailOrRALBETOOption(PRS.Fields("Vchcode").Value, J_MasterFormatCode)   ' check email and ralbeto option for send
                FrmPrintingPreview.P_TaxType = 0
                ' Copies and the copy title come from ss(8) and ss(13) through Val, so non-numeric
                ' text gives 0.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = PRS.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = PRS.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = PRS.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = J_MasterFormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                ' Shown modally, so the loop waits for each preview to close before it disposes it
                ' and moves to the next record.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                PRS.MoveNext()
            End While
        End If
    End Sub
    ''' <summary>
    ''' Same flow as DocPrintBPJournal, but for voucher type 15. The format lookup, series lookup
    ''' and type filter all use 15, and the printer title prefix is "CONTRA".
    ''' </summary>
    Private Sub DocPrintBPContra(ByVal P_PRintID As Integer)
        Dim J_MasterFormatCode As Long = 0
        J_MasterFormatCode = C_MS.MasterName2Code(ss(7), 105, 15)
        Dim PRS As ADODB.Recordset
        PRS = New ADODB.Recordset
        Dim QRY As String = "", VchNo As String
        If UCase(ss(7)) = "STANDARD" Then '----------------Standard Format-------------------------
            QRY = "Select * from master1 where code  =" & J_MasterFormatCode
            PRS = C_EQ.RunSqlQueryReturn(QRY, 1)
            ' As with journals, the design dialog is skipped as soon as any of P1 to P9 on the
            ' format record is non-empty.
            If PRS.Fields("P1").Value = "" And PRS.Fields("P2").Value = "" And PRS.Fields("P3").Value = "" And PRS.Fields("P4").Value = "" And PRS.Fields("P5").Value = "" And PRS.Fields("P6").Value = "" And PRS.Fields("P7").Value = "" And PRS.Fields("P8").Value = "" And PRS.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(PRS.Fields("V1").Value)) & ")  "
                frmAccStdPrintDesign.tmpVchType = Val(PRS.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = J_MasterFormatCode
                C_CI.SetPrintFormatCode(J_MasterFormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 105
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If
        ' Repeated outside the STANDARD branch so that every format gets the print format code and
        ' a starting copy number of 1.
        C_CI.SetPrintFormatCode(J_MasterFormatCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        QRY = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        QRY &= " where vchtype = " & 15 & ""
        If ss(0) = "All" Then
            QRY &= ""
        ElseIf ss(0) = "ONE" Then
            QRY &= " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' This follows the same -1 list rule as the journal group filter, so an empty group
            ' list still yields a valid IN clause.
            QRY &= " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            QRY &= " and v1 in (" & TempSelectedAccount & ")"
        End If
        If ss(6) = "--All Series--" Then
            QRY &= ""
        Else
            ' The series name is resolved for voucher type 15. A series name that belongs to
            ' another voucher type therefore resolves here against contra series only.
            QRY &= " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 15) & "  "
        End If
        If ss(3) = "Date" Then
            QRY &= " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' This is a text range on the trimmed voucher number, with single quotes doubled, as
            ' in the journal method.
            QRY &= " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        QRY &= " order by dated,VchNo,vchcode"
        PRS = C_EQ.RunSqlQueryReturn(QRY, 1)
        If PRS.RecordCount > 0 Then
            While Not PRS.EOF
                VchNo = Trim(PRS.Fields("VchNo").Value)
                ' D_PrinterTitle is reassigned for each voucher, e.g. "CONTRA - C12" for voucher
                ' number " C12 " after trimming.
                D_PrinterTitle = "CONTRA - " & VchNo
                CheckEmailOrRALBETOOption(PRS.Fields("Vchcode").Value, J_MasterFormatCode)   ' check email and ralbeto option for send
                FrmPrintingPreview.P_TaxType = 0
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = PRS.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = PRS.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = PRS.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = J_MasterFormatCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                ' Disposing after each voucher means the next iteration sets every preview
                ' property again, including P_TaxType and P_ProcessCode.
                FrmPrintingPreview.Dispose()
                PRS.MoveNext()
            End While
        End If
    End Sub
End Class
