' Bulk-prints accounting vouchers of one type, journal (type 16) or contra (type 15), using the
' filter values held in the ss array. Each method first turns the chosen print format name into a
' master code. If that format is "Standard" and its P1–P9 settings are all empty, it opens the
' standard design dialog so they can be filled in before printing. It then sets the shared print
' format, copy number, printer name and print ID, and builds a Tran1 query from the account,
' series and date or voucher range filters. FrmPrintingPreview opens once per matching voucher.
' The two methods differ only in voucher type and title text.
Imports ADODB
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

#Region "PrivateSubProcedureToMimicClickEventsOfDifferentControls"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Prints each journal voucher that matches the filter. P_PRintID is copied into the shared
    ''' D_PrintID that the preview reads.
    ''' </summary>
    Private Sub AccVchPrintBPJournal(ByVal P_PRintID As Integer)
#Enable Warning IDE1006 ' Naming Styles
        Dim FormatCode As Long = 0
        ' The format name in ss(7) is looked up as a type 106 master for voucher type 16. The same
        ' code is later handed to both the design form and the preview.
        FormatCode = GlobalConstant.C_MS.MasterName2Code(ss(7), 106, 16)
        Dim RD As New Recordset
        Dim SQLStr As String = ""
        Dim VchNo As String
        ' UCase makes the match case-insensitive, so "standard" and "Standard" both take this
        ' branch.
        If UCase(ss(7)) = "STANDARD" Then
            SQLStr = "Select * from master1 where code  =" & FormatCode
            RD = GlobalConstant.C_EQ.RunSqlQueryReturn(SQLStr, 1)
            ' The design dialog opens only when all nine P fields of the format master are empty.
            ' If any one is filled, the existing settings are used.
            If RD.Fields("P1").Value = "" And RD.Fields("P2").Value = "" And RD.Fields("P3").Value = "" And RD.Fields("P4").Value = "" And RD.Fields("P5").Value = "" And RD.Fields("P6").Value = "" And RD.Fields("P7").Value = "" And RD.Fields("P8").Value = "" And RD.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" + GlobalConstant.C_MS.Vchtype2LongName(Val(RD.Fields("V1").Value)) + ")  "
                frmAccStdPrintDesign.tmpVchType = Val(RD.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                GlobalConstant.C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 106
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            ' The two-second pause and DoEvents run for every Standard format, even when the
            ' dialog was not shown.
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If
        ' The format is applied again outside the Standard branch, so every path sets the format
        ' code, the ss(13) copy title and copy number 1 before printing.
        GlobalConstant.C_CI.SetPrintFormatCode(FormatCode, ss(13))
        GlobalConstant.C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        ' TType and TRegion take V4 and V5 of the master named in Tran1.V3.
        SQLStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SQLStr = SQLStr & " where vchtype = " & 16 & ""
        ' ss(0) chooses the account filter on Tran1.V1. "All" adds nothing, and "ONE" looks up the
        ' name in ss(2) as a type 2 master. "GROUP" appends a literal -1 directly to getAccGrp's
        ' output, so that output must be empty or end with a comma: "5,7," becomes "in (5,7,-1)".
        ' "SELECTED" inserts TempSelectedAccount unchanged. Any other value leaves accounts
        ' unfiltered.
        If ss(0) = "All" Then
            SQLStr = SQLStr + ""
        ElseIf ss(0) = "ONE" Then
            SQLStr = SQLStr + " and v1 in (" + CStr(GlobalConstant.C_MS.MasterName2Code(ss(2), 2, 0)) + ")"
        ElseIf ss(0) = "GROUP" Then
            SQLStr = SQLStr + " and v1 in (select code from master1 where parentgrp in (" + ReportModule.getAccGrp(ss(1)) + "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQLStr = SQLStr + " and v1 in (" & TempSelectedAccount & ")"
        End If
        '------------------------------------------------------------------Series---------------------------------------------------------------------
        If ss(6) = "--All Series--" Then
            SQLStr = SQLStr + ""
        Else
            SQLStr = SQLStr + " and seriescode = " & GlobalConstant.C_MS.MasterSeriesName2Code(ss(6), 16) & "  "
        End If
        '------------------------------------------------------For Date Range-----------------------------
        If ss(3) = "Date" Then
            SQLStr = SQLStr & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            '-------------------------------------For Voucher Range --------------------------------------
            SQLStr = SQLStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' Vouchers print by date, then number, then code, so ties on date and number still come
        ' out in a fixed order.
        SQLStr = SQLStr & " order by dated,VchNo,vchcode"

        RD = GlobalConstant.C_EQ.RunSqlQueryReturn(SQLStr, 1)
        ' When no rows match, nothing is shown and the method ends quietly.
        If RD.RecordCount > 0 Then
            Do While RD.EOF = False
                VchNo = Trim(RD.Fields("VchNo").Value)
                ' D_PrinterTitle is shared state and is overwritten for each voucher before its
                ' preview opens.
                D_PrinterTitle = "JOURNAL Invoice - " & VchNo
                FrmPrintingPreview.P_TaxType = 0
                ' Runs for each voucher with its code and the format code, before the preview's
                ' properties are set.
                CheckEmailOrRALBETOOption(RD.Fields("Vchcode").Value, FormatCode)
                ' Val turns non-numeric copy text into 0.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = RD.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = RD.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = RD.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                ' ShowDialog is modal, so the next voucher waits until this preview is closed. The
                ' form is then disposed, and the next pass sets every property again.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                RD.MoveNext()
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Contra counterpart of the journal routine, following the same steps with voucher type 15.
    ''' </summary>
    Private Sub AccVchPrintBPContra(ByVal P_PRintID As Integer)
        Dim FormatCode As Long = 0
        ' The format is looked up for voucher type 15, so a format of the same name but another
        ' voucher type is not picked up.
        FormatCode = GlobalConstant.C_MS.MasterName2Code(ss(7), 106, 15)
        Dim RD As New Recordset
        Dim SQLStr As String = ""
        Dim VchNo As String
        If UCase(ss(7)) = "STANDARD" Then
            SQLStr = "Select * from master1 where code  =" & FormatCode
            RD = GlobalConstant.C_EQ.RunSqlQueryReturn(SQLStr, 1)
            If RD.Fields("P1").Value = "" And RD.Fields("P2").Value = "" And RD.Fields("P3").Value = "" And RD.Fields("P4").Value = "" And RD.Fields("P5").Value = "" And RD.Fields("P6").Value = "" And RD.Fields("P7").Value = "" And RD.Fields("P8").Value = "" And RD.Fields("P9").Value = "" Then
                frmAccStdPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" + GlobalConstant.C_MS.Vchtype2LongName(Val(RD.Fields("V1").Value)) + ")  "
                frmAccStdPrintDesign.tmpVchType = Val(RD.Fields("V1").Value)
                frmAccStdPrintDesign.ModMasterCode = FormatCode
                GlobalConstant.C_CI.SetPrintFormatCode(FormatCode, ss(13))
                frmAccStdPrintDesign.MasterType = 106
                frmAccStdPrintDesign.PrintingTypeInvAccount = 1
                frmAccStdPrintDesign.ShowDialog(Me)
                frmAccStdPrintDesign.Dispose()
            End If
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If
        GlobalConstant.C_CI.SetPrintFormatCode(FormatCode, ss(13))
        GlobalConstant.C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID
        SQLStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ' Only contra vouchers (type 15) are selected. The account, series and range filters below
        ' match the journal routine.
        SQLStr = SQLStr & " where vchtype = " & 15 & ""
        If ss(0) = "All" Then
            SQLStr = SQLStr + ""
        ElseIf ss(0) = "ONE" Then
            SQLStr = SQLStr + " and v1 in (" + CStr(GlobalConstant.C_MS.MasterName2Code(ss(2), 2, 0)) + ")"
        ElseIf ss(0) = "GROUP" Then
            SQLStr = SQLStr + " and v1 in (select code from master1 where parentgrp in (" + ReportModule.getAccGrp(ss(1)) + "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SQLStr = SQLStr + " and v1 in (" & TempSelectedAccount & ")"
        End If
        '------------------------------------------------------------------Series---------------------------------------------------------------------
        If ss(6) = "--All Series--" Then
            SQLStr = SQLStr + ""
        Else
            ' The series name is resolved for voucher type 15, matching the format lookup above.
            SQLStr = SQLStr + " and seriescode = " & GlobalConstant.C_MS.MasterSeriesName2Code(ss(6), 15) & "  "
        End If
        '------------------------------------------------------For Date Range-----------------------------
        If ss(3) = "Date" Then
            SQLStr = SQLStr & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            '-------------------------------------For Voucher Range --------------------------------------
            SQLStr = SQLStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        SQLStr = SQLStr & " order by dated,VchNo,vchcode"

        RD = GlobalConstant.C_EQ.RunSqlQueryReturn(SQLStr, 1)
        If RD.RecordCount > 0 Then
            Do While RD.EOF = False
                VchNo = Trim(RD.Fields("VchNo").Value)
                ' This title prefix is the only text in the loop that differs from the journal
                ' routine.
                D_PrinterTitle = "CONTRA Invoice - " & VchNo
                FrmPrintingPreview.P_TaxType = 0
                CheckEmailOrRALBETOOption(RD.Fields("Vchcode").Value, FormatCode)
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = RD.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = RD.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = RD.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = FormatCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                ' Opens one modal preview per contra voucher. Disposing it after each voucher
                ' means the next pass starts from a fresh form.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()
                RD.MoveNext()
            Loop
        End If
    End Sub
#End Region

End Class
