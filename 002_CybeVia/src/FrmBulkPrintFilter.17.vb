' Bulk-prints purchase vouchers (type 2) and purchase return vouchers (type 10) using the filter
' values held in the shared ss array. Both procedures resolve the chosen print format to a master1
' code. If the "Standard" format has no settings, they first open the standard design dialog. They
' then register the format, copy number, printer name and print ID in shared state and query Tran1
' for matching vouchers. Each voucher is passed in turn to FrmPrintingPreview, which is shown
' modally and disposed before the next voucher is loaded.
Imports ADODB
Imports BarcodeLib.Barcode
Imports GALRAZO

Partial Public Class FrmBulkPrintFilter
    Inherits Form

    ''' <summary>
    ''' Prints every purchase voucher (vchtype 2) matching the filters, one preview dialog per
    ''' voucher; ss(7) is the format name, ss(8) the copy count, ss(9) the printer and ss(13) the
    ''' copy title.
    ''' </summary>
    Private Sub AccVchPrintBPPurchase(ByVal P_PRintID As Integer)
        Dim Master1TableCode As Long = 0
        ' The 106 master type and the 2 voucher type locate the format record; the same pair is
        ' passed to the design and preview forms below.
        Master1TableCode = C_MS.MasterName2Code(ss(7), 106, 2)


        Dim tmprs As New ADODB.Recordset, SqlStr As String
        SqlStr = ""
        ' Only the "Standard" format, compared without regard to case, can need first-time setup;
        ' other formats go straight to printing.
        If UCase(ss(7)) = "STANDARD" Then
            SqlStr = "Select * from master1 where code  =" & Master1TableCode

            tmprs = C_EQ.RunSqlQueryReturn(SqlStr, 1)

            ' All nine P fields empty means the standard layout was never configured, so the user
            ' must design it before any voucher can print with it.
            If tmprs.Fields("P1").Value = "" And tmprs.Fields("P2").Value = "" And tmprs.Fields("P3").Value = "" And tmprs.Fields("P4").Value = "" And tmprs.Fields("P5").Value = "" And tmprs.Fields("P6").Value = "" And tmprs.Fields("P7").Value = "" And tmprs.Fields("P8").Value = "" And tmprs.Fields("P9").Value = "" Then
                With frmAccStdPrintDesign
                    ' V1 of the format record holds the voucher type the design applies to, and it
                    ' drives both the dialog title and tmpVchType.
                    .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(tmprs.Fields("V1").Value)) & ")  "
                    .tmpVchType = Val(tmprs.Fields("V1").Value)
                    .ModMasterCode = Master1TableCode
                    C_CI.SetPrintFormatCode(Master1TableCode, ss(13))
                    frmAccStdPrintDesign.MasterType = 106
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1

                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
            ' Pauses two seconds and pumps pending window messages so the closed design dialog is
            ' gone before printing starts.
            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If

        ' Set again here so that formats other than Standard, and Standard formats that skipped
        ' the design dialog, are also registered before preview.
        C_CI.SetPrintFormatCode(Master1TableCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        ' TType and TRegion come from the master1 record referenced by each voucher's V3, through
        ' correlated subqueries.
        SqlStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SqlStr = SqlStr & " where vchtype = " & 2 & ""


        ' ss(0) picks the party filter on V1: every account, one named account, all accounts under
        ' the group in ss(1), or the preselected list in TempSelectedAccount.
        If ss(0) = "All" Then
            SqlStr = SqlStr & ""
        ElseIf ss(0) = "ONE" Then
            SqlStr = SqlStr & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' The text "-1" is appended directly after the group list returned by getAccGrp,
            ' inside the IN clause.
            SqlStr = SqlStr & " and v1 in (select code from master1 where parentgrp in (" & ReportModule.getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SqlStr = SqlStr & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            SqlStr = SqlStr & ""
        Else
            ' The series name is resolved to its code for this voucher type, so the same name can
            ' map to different codes for purchase and return.
            SqlStr = SqlStr & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 2) & "  "
        End If

        If ss(3) = "Date" Then
            ' ss(4) and ss(5) are inclusive bounds, read as dates or as voucher numbers depending
            ' on ss(3); any other ss(3) applies no range.
            SqlStr = SqlStr & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' Voucher numbers are compared as text after a left trim, so "10" sorts before "9";
            ' single quotes are doubled so they stay inside the literal.
            SqlStr = SqlStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' Sorting by date, then number, then code fixes the order in which the preview dialogs
        ' appear.
        SqlStr = SqlStr & " order by dated,VchNo,vchcode"

        tmprs = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If tmprs.RecordCount > 0 Then
            Do While Not tmprs.EOF

                Dim VchNo1 As String
                VchNo1 = Trim(tmprs.Fields("VchNo").Value)
                D_PrinterTitle = "PURCHASE Invoice - " & VchNo1
                ' For TType 2, the tax type is the region plus one (region 0 gives 1, region 1
                ' gives 2); for any other TType it is 0.
                If tmprs.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(tmprs.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If

                ' Runs before the preview opens, for this voucher and format.
                CheckEmailOrRALBETOOption(tmprs.Fields("Vchcode").Value, Master1TableCode)


                With FrmPrintingPreview
                    .Copies = Val(ss(8))
                    .PrintCopyTitle = Val(ss(13))
                    .P_FormatName = ss(7)
                    .SeriesCode = tmprs.Fields("SeriesCode").Value
                    .VchCode = tmprs.Fields("Vchcode").Value
                    .VchType = tmprs.Fields("VchType").Value
                    .MasterFormatCode = Master1TableCode
                    .MastType = 106
                    .P_ProcessCode = 0
                    ' Modal, so the loop waits for each voucher's preview to close; Dispose then
                    ' makes the next iteration start with fresh form state.
                    .ShowDialog()
                    .Dispose()
                End With
                tmprs.MoveNext()
            Loop
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the purchase printer, but filters on vchtype 10, resolves format and series
    ''' against 10 and titles each job as a purchase return.
    ''' </summary>
    Private Sub AccVchPrintBPPurchaseReturn(ByVal P_PRintID As Integer)
        Dim Master1TableCode As Long = 0
        Master1TableCode = C_MS.MasterName2Code(ss(7), 106, 10)


        Dim tmprs As New ADODB.Recordset, SqlStr As String
        SqlStr = ""
        If UCase(ss(7)) = "STANDARD" Then
            SqlStr = "Select * from master1 where code  =" & Master1TableCode

            tmprs = C_EQ.RunSqlQueryReturn(SqlStr, 1)

            If tmprs.Fields("P1").Value = "" And tmprs.Fields("P2").Value = "" And tmprs.Fields("P3").Value = "" And tmprs.Fields("P4").Value = "" And tmprs.Fields("P5").Value = "" And tmprs.Fields("P6").Value = "" And tmprs.Fields("P7").Value = "" And tmprs.Fields("P8").Value = "" And tmprs.Fields("P9").Value = "" Then
                With frmAccStdPrintDesign
                    .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(tmprs.Fields("V1").Value)) & ")  "
                    .tmpVchType = Val(tmprs.Fields("V1").Value)
                    .ModMasterCode = Master1TableCode
                    C_CI.SetPrintFormatCode(Master1TableCode, ss(13))
                    frmAccStdPrintDesign.MasterType = 106
                    frmAccStdPrintDesign.PrintingTypeInvAccount = 1

                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If

        C_CI.SetPrintFormatCode(Master1TableCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        SqlStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SqlStr = SqlStr & " where vchtype = " & 10 & ""

        If ss(0) = "All" Then
            SqlStr = SqlStr & ""
        ElseIf ss(0) = "ONE" Then
            SqlStr = SqlStr & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            SqlStr = SqlStr & " and v1 in (select code from master1 where parentgrp in (" & ReportModule.getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SqlStr = SqlStr & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            SqlStr = SqlStr & ""
        Else
            SqlStr = SqlStr & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 10) & "  "
        End If

        If ss(3) = "Date" Then
            SqlStr = SqlStr & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            SqlStr = SqlStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        SqlStr = SqlStr & " order by dated,VchNo,vchcode"

        tmprs = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If tmprs.RecordCount > 0 Then
            Do While Not tmprs.EOF

                Dim VchNo1 As String
                VchNo1 = Trim(tmprs.Fields("VchNo").Value)
                D_PrinterTitle = "Purchase Return Invoice - " & VchNo1
                If tmprs.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(tmprs.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If

                CheckEmailOrRALBETOOption(tmprs.Fields("Vchcode").Value, Master1TableCode)
                With FrmPrintingPreview
                    .Copies = Val(ss(8))
                    .PrintCopyTitle = Val(ss(13))
                    .P_FormatName = ss(7)
                    .SeriesCode = tmprs.Fields("SeriesCode").Value
                    .VchCode = tmprs.Fields("Vchcode").Value
                    .VchType = tmprs.Fields("VchType").Value
                    .MasterFormatCode = Master1TableCode
                    .MastType = 106
                    .P_ProcessCode = 0
                    .ShowDialog()
                    .Dispose()
                End With
                tmprs.MoveNext()
            Loop
        End If

    End Sub

End Class
