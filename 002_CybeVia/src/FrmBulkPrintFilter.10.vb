' Bulk-prints purchase return (voucher type 10) and sale return (voucher type 3) documents, one
' preview dialog per voucher. Each method looks up a print format code from the name in ss(7), and
' for the "STANDARD" format with no saved P1–P9 settings it first shows the standard design form.
' It then builds a Tran1 query filtered by the account mode in ss(0), the series in ss(6) and a
' date or voucher-number range in ss(3) to ss(5). For each matching row it fills
' FrmPrintingPreview's properties and shows it modally. D_PrinterName, D_PrintID, D_PrinterTitle
' and TempSelectedAccount are class-level values that the methods set or read instead of passing
' them as arguments.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The 10 passed to MasterName2Code is also used below as the voucher type in the query and as
    ''' the series lookup argument, so the three must stay in step.
    ''' </summary>
    Private Sub DocPrintBPPurchaseReturn(ByVal P_PRintID As Integer)
        Dim ModMasterCode As Long = 0
        ModMasterCode = C_MS.MasterName2Code(ss(7), 105, 10)
        Dim Mrs As New ADODB.Recordset
        Dim sSQLstring As String = ""
        Dim D_VchNo As String = ""
        ' UCase makes the "STANDARD" match case-insensitive. The design dialog opens only when all
        ' nine P fields of the format row are empty strings. The two-second sleep and DoEvents
        ' still run for any "STANDARD" format, even when the dialog is skipped.
        If UCase(ss(7)) = "STANDARD" Then
            sSQLstring = "Select * from master1 where code  =" & ModMasterCode
            Mrs = C_EQ.RunSqlQueryReturn(sSQLstring, 1)
            If Mrs.Fields("P1").Value = "" And Mrs.Fields("P2").Value = "" And Mrs.Fields("P3").Value = "" And Mrs.Fields("P4").Value = "" And Mrs.Fields("P5").Value = "" And Mrs.Fields("P6").Value = "" And Mrs.Fields("P7").Value = "" And Mrs.Fields("P8").Value = "" And Mrs.Fields("P9").Value = "" Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Mrs.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(Mrs.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = ModMasterCode

                C_CI.SetPrintFormatCode(ModMasterCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If

        ' SetPrintFormatCode is called again here, so the format code is set even when the design
        ' dialog above did not open. The copy number starts at 1 before any voucher is printed.
        C_CI.SetPrintFormatCode(ModMasterCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        ' The two correlated subqueries read V4 and V5 from the master1 row that Tran1.V3 points
        ' to. The loop below uses them as TType and TRegion to pick the tax type.
        sSQLstring = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        sSQLstring = sSQLstring & " where vchtype = " & 10 & ""
        ' An ss(0) value that matches none of these four branches adds no account filter, the same
        ' as "All".
        If ss(0) = "All" Then
            sSQLstring = sSQLstring & ""
        ElseIf ss(0) = "ONE" Then
            sSQLstring = sSQLstring & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' getAccGrp's result is placed directly before "-1". For the IN list to be valid it
            ' must be empty or end in a comma, e.g. "5,8," gives "in (5,8,-1)".
            sSQLstring = sSQLstring & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            sSQLstring = sSQLstring & " and v1 in (" & TempSelectedAccount & ")"
        End If
        If ss(6) = "--All Series--" Then
            sSQLstring = sSQLstring & ""
        Else
            sSQLstring = sSQLstring & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 10) & "  "
        End If
        ' Both range bounds are inclusive. In voucher mode, single quotes are doubled and the
        ' numbers are compared as strings. So a range from "1" to "5" also takes in "10", because
        ' it sorts before "5".
        If ss(3) = "Date" Then
            sSQLstring = sSQLstring & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            sSQLstring = sSQLstring & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' Ordering by dated, then VchNo, then vchcode fixes the print sequence. Vouchers with the
        ' same date and number still come out in a stable order.
        sSQLstring = sSQLstring & " order by dated,VchNo,vchcode"

        Mrs = C_EQ.RunSqlQueryReturn(sSQLstring, 1)
        If (Mrs.RecordCount > 0) Then
            While Mrs.EOF = False
                D_VchNo = Trim(Mrs.Fields("VchNo").Value)
                D_PrinterTitle = "PURCHASE RETURN Invoice - " & D_VchNo
                ' Only a TType of 2 gives a regional tax type, shifted up by one: a TRegion of 0
                ' gives 1 and a TRegion of 1 gives 2. Any other TType gives 0.
                If Mrs.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(Mrs.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If
                CheckEmailOrRALBETOOption(Mrs.Fields("Vchcode").Value, ModMasterCode)

                ' Val turns a non-numeric copy count or title setting into 0.
                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))

                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = Mrs.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Mrs.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Mrs.Fields("VchType").Value

                FrmPrintingPreview.MasterFormatCode = ModMasterCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0

                ' ShowDialog blocks until the preview closes, so vouchers print one at a time.
                ' Disposing the default instance after each one makes the next iteration get a
                ' fresh form, with no state left over from the previous voucher.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()

                ' Without MoveNext, the loop would keep showing the same voucher forever.
                Mrs.MoveNext()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the purchase return method, with 3 in place of 10 for the format lookup, voucher
    ''' type and series lookup. Only the printer title text differs.
    ''' </summary>
    Private Sub DocPrintBPSaleReturn(ByVal P_PRintID As Integer)
        Dim ModMasterCode As Long = 0
        ModMasterCode = C_MS.MasterName2Code(ss(7), 105, 3)
        Dim Mrs As New ADODB.Recordset
        Dim sSQLstring As String = ""
        Dim D_VchNo As String = ""
        If UCase(ss(7)) = "STANDARD" Then
            sSQLstring = "Select * from master1 where code  =" & ModMasterCode
            Mrs = C_EQ.RunSqlQueryReturn(sSQLstring, 1)
            If Mrs.Fields("P1").Value = "" And Mrs.Fields("P2").Value = "" And Mrs.Fields("P3").Value = "" And Mrs.Fields("P4").Value = "" And Mrs.Fields("P5").Value = "" And Mrs.Fields("P6").Value = "" And Mrs.Fields("P7").Value = "" And Mrs.Fields("P8").Value = "" And Mrs.Fields("P9").Value = "" Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(Mrs.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(Mrs.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = ModMasterCode

                C_CI.SetPrintFormatCode(ModMasterCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            Threading.Thread.Sleep(2000)
            Application.DoEvents()
        End If

        C_CI.SetPrintFormatCode(ModMasterCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)

        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        sSQLstring = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ' Changing this voucher type without also changing the 3 in the MasterName2Code and
        ' MasterSeriesName2Code calls would pair sale return vouchers with another type's format
        ' or series.
        sSQLstring = sSQLstring & " where vchtype = " & 3 & ""
        If ss(0) = "All" Then
            sSQLstring = sSQLstring & ""
        ElseIf ss(0) = "ONE" Then
            sSQLstring = sSQLstring & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            sSQLstring = sSQLstring & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            sSQLstring = sSQLstring & " and v1 in (" & TempSelectedAccount & ")"
        End If
        If ss(6) = "--All Series--" Then
            sSQLstring = sSQLstring & ""
        Else
            sSQLstring = sSQLstring & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 3) & "  "
        End If
        If ss(3) = "Date" Then
            sSQLstring = sSQLstring & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            sSQLstring = sSQLstring & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        sSQLstring = sSQLstring & " order by dated,VchNo,vchcode"

        Mrs = C_EQ.RunSqlQueryReturn(sSQLstring, 1)
        If (Mrs.RecordCount > 0) Then
            While Mrs.EOF = False
                D_VchNo = Trim(Mrs.Fields("VchNo").Value)

                ' D_PrinterTitle is reassigned for each voucher before its preview opens, so each
                ' print job carries its own voucher number.
                D_PrinterTitle = "Sale Return Invoice - " & D_VchNo

                If Mrs.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(Mrs.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If

                ' This is called for each voucher with its vchcode and the format code, before the
                ' preview properties are set.
                CheckEmailOrRALBETOOption(Mrs.Fields("Vchcode").Value, ModMasterCode)

                FrmPrintingPreview.Copies = Val(ss(8))
                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))

                FrmPrintingPreview.P_FormatName = ss(7)

                FrmPrintingPreview.SeriesCode = Mrs.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = Mrs.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = Mrs.Fields("VchType").Value

                FrmPrintingPreview.MasterFormatCode = ModMasterCode
                FrmPrintingPreview.MastType = 105
                FrmPrintingPreview.P_ProcessCode = 0

                ' As in the purchase return loop, each preview must close before the next voucher
                ' is loaded.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()

                Mrs.MoveNext()
            End While
        End If
    End Sub

End Class
