' Bulk-prints sale vouchers (type 9) and sale return vouchers (type 3) one at a time through
' FrmPrintingPreview. Each routine looks up a print-format master code from the name in ss(7).
' When that name is Standard and the format row's P1 to P9 fields are all empty, it first opens
' frmAccStdPrintDesign modally. It then calls SetPrintFormatCode and CurrentPrintCopyNumber(1) and
' sets the shared D_PrinterName and D_PrintID. Next it builds a Tran1 query from the filter values
' in ss, and for each matching voucher it fills the preview form's properties and shows it
' modally. The two routines differ only in voucher type and title text.
Option Strict Off
Option Explicit On

Imports ADODB
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Convert
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every sale voucher (type 9) that matches the filter values in ss, one preview dialog
    ''' per voucher, using P_PRintID as the shared D_PrintID.
    ''' </summary>
    Private Sub AccVchPrintBPSales(ByVal P_PRintID As Integer)

        Dim AccMasterCode As Long
        ' The same master type 106 is later passed to the preview as MastType, and 9 is the
        ' voucher type used in the query below.
        AccMasterCode = C_MS.MasterName2Code(ss(7), 106, 9)

        Dim vRecordSet As Recordset
        vRecordSet = New Recordset
        Dim vSQL$

        vSQL = ""

        ' UCase makes the Standard match case-insensitive, so "standard" or "STANDARD" also takes
        ' this branch.
        If UCase(ss(7)) = "STANDARD" Then
            vSQL = "Select * from master1 where code  =" & AccMasterCode
            vRecordSet = C_EQ.RunSqlQueryReturn(vSQL, 1)

            ' Only the current row of the returned recordset is tested, and the design dialog
            ' opens only when all nine P fields are empty strings.
            If vRecordSet.Fields("P1").Value = "" And vRecordSet.Fields("P2").Value = "" And vRecordSet.Fields("P3").Value = "" And vRecordSet.Fields("P4").Value = "" And vRecordSet.Fields("P5").Value = "" And _
               vRecordSet.Fields("P6").Value = "" And vRecordSet.Fields("P7").Value = "" And vRecordSet.Fields("P8").Value = "" And vRecordSet.Fields("P9").Value = "" Then
                With frmAccStdPrintDesign
                    .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(vRecordSet.Fields("V1").Value)) & ")  "
                    .tmpVchType = Val(vRecordSet.Fields("V1").Value)
                    .ModMasterCode = AccMasterCode
                    C_CI.SetPrintFormatCode(AccMasterCode, ss(13))
                    .MasterType = 106
                    .PrintingTypeInvAccount = 1
                    .ShowDialog(Me)
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed explicitly here.
                    .Dispose()
                End With
            End If
            ' The two-second pause and DoEvents run whenever the format is Standard, even when the
            ' design dialog was not shown.
            Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        ' This call sits outside the Standard branch, so it runs for every format and not only
        ' after the design dialog.
        C_CI.SetPrintFormatCode(AccMasterCode, ss(13))

        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        ' The two subqueries read V4 and V5 from the master1 row whose code equals Tran1.V3,
        ' exposed as TType and TRegion for the tax choice below.
        vSQL = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        vSQL = vSQL & " where vchtype = " & 9 & ""

        ' Any ss(0) value other than ONE, GROUP or SELECTED adds no account condition, which is
        ' the same result as All.
        If ss(0) = "All" Then
            vSQL = vSQL & ""
        ElseIf ss(0) = "ONE" Then
            vSQL = vSQL & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' "-1" is appended right after getAccGrp's output, so that output must be empty or end
            ' in a comma. For example, "5,7," becomes in (5,7,-1), and an empty result gives in
            ' (-1).
            vSQL = vSQL & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            vSQL = vSQL & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            vSQL = vSQL & ""
        Else
            ' The series name is resolved for voucher type 9, matching the vchtype condition
            ' above.
            vSQL = vSQL & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 9) & "  "
        End If

        ' Both date bounds are inclusive.
        If ss(3) = "Date" Then
            vSQL = vSQL & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' Voucher numbers are compared as trimmed strings, so "10" sorts before "9". Single
            ' quotes are doubled so they stay inside the SQL literal.
            vSQL = vSQL & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If

        ' The order by decides the print order: by date, then voucher number, then voucher code.
        vSQL = vSQL & " order by dated,VchNo,vchcode"

        vRecordSet = C_EQ.RunSqlQueryReturn(vSQL, 1)

        Dim vVchNo$
        If vRecordSet.RecordCount > 0 Then
            Do While Not vRecordSet.EOF
                vVchNo = Trim(vRecordSet.Fields("VchNo").Value)
                D_PrinterTitle = "Sale Invoice - " + vVchNo

                ' When TType is 2, P_TaxType is TRegion plus one. For example, TRegion 0 gives 1
                ' and TRegion 1 gives 2. Any other TType gives 0.
                If vRecordSet.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(vRecordSet.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If
                ' This call runs for each voucher before its preview properties are set.
                CheckEmailOrRALBETOOption(vRecordSet.Fields("Vchcode").Value, AccMasterCode)
                ' Val returns 0 when ss(8) is not numeric.
                FrmPrintingPreview.Copies = Val(ss(8))

                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = vRecordSet.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = vRecordSet.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = vRecordSet.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = AccMasterCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                ' ShowDialog blocks, so vouchers are handled strictly one after another. The form
                ' is disposed after each voucher, which is why every property is set again on each
                ' pass.
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()

                ' Without MoveNext the loop would never reach EOF.
                vRecordSet.MoveNext()
            Loop
        End If


    End Sub

    ''' <summary>
    ''' Sale return counterpart of AccVchPrintBPSales. It follows the same steps with voucher type 3
    ''' and a "Sale Return Invoice" title.
    ''' </summary>
    Private Sub AccVchPrintBPSaleReturn(ByVal P_PRintID As Integer)

        Dim AccMasterCode As Long
        ' Voucher type 3 here selects the sale return format, where the sales routine passes 9.
        AccMasterCode = C_MS.MasterName2Code(ss(7), 106, 3)

        Dim vRecordSet As Recordset
        vRecordSet = New Recordset
        Dim vSQL$

        vSQL = ""

        If UCase(ss(7)) = "STANDARD" Then
            vSQL = "Select * from master1 where code  =" & AccMasterCode
            vRecordSet = C_EQ.RunSqlQueryReturn(vSQL, 1)

            If vRecordSet.Fields("P1").Value = "" And vRecordSet.Fields("P2").Value = "" And vRecordSet.Fields("P3").Value = "" And vRecordSet.Fields("P4").Value = "" And vRecordSet.Fields("P5").Value = "" And _
               vRecordSet.Fields("P6").Value = "" And vRecordSet.Fields("P7").Value = "" And vRecordSet.Fields("P8").Value = "" And vRecordSet.Fields("P9").Value = "" Then
                With frmAccStdPrintDesign
                    .KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(vRecordSet.Fields("V1").Value)) & ")  "
                    .tmpVchType = Val(vRecordSet.Fields("V1").Value)
                    .ModMasterCode = AccMasterCode
                    C_CI.SetPrintFormatCode(AccMasterCode, ss(13))
                    .MasterType = 106
                    .PrintingTypeInvAccount = 1
                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
            Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        C_CI.SetPrintFormatCode(AccMasterCode, ss(13))

        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        vSQL = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ' Only type 3 vouchers are selected, and the series lookup below uses the same type.
        vSQL = vSQL & " where vchtype = " & 3 & ""

        If ss(0) = "All" Then
            vSQL = vSQL & ""
        ElseIf ss(0) = "ONE" Then
            vSQL = vSQL & " and v1 in (" & C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            vSQL = vSQL & " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            vSQL = vSQL & " and v1 in (" & TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            vSQL = vSQL & ""
        Else
            ' The series name is resolved for voucher type 3 so that it agrees with the vchtype
            ' condition.
            vSQL = vSQL & " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 3) & "  "
        End If

        If ss(3) = "Date" Then
            vSQL = vSQL & " and dated >= " & KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            vSQL = vSQL & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If

        vSQL = vSQL & " order by dated,VchNo,vchcode"

        vRecordSet = C_EQ.RunSqlQueryReturn(vSQL, 1)

        Dim vVchNo$
        If vRecordSet.RecordCount > 0 Then
            Do While Not vRecordSet.EOF
                vVchNo = Trim(vRecordSet.Fields("VchNo").Value)
                ' The title differs from the sales routine, but each voucher's number is still
                ' appended after the dash.
                D_PrinterTitle = "Sale Return Invoice - " + vVchNo

                If vRecordSet.Fields("TType").Value = 2 Then
                    FrmPrintingPreview.P_TaxType = Val(vRecordSet.Fields("TRegion").Value) + 1
                Else
                    FrmPrintingPreview.P_TaxType = 0
                End If
                CheckEmailOrRALBETOOption(vRecordSet.Fields("Vchcode").Value, AccMasterCode)
                FrmPrintingPreview.Copies = Val(ss(8))

                FrmPrintingPreview.PrintCopyTitle = Val(ss(13))
                FrmPrintingPreview.P_FormatName = ss(7)
                FrmPrintingPreview.SeriesCode = vRecordSet.Fields("SeriesCode").Value
                FrmPrintingPreview.VchCode = vRecordSet.Fields("Vchcode").Value
                FrmPrintingPreview.VchType = vRecordSet.Fields("VchType").Value
                FrmPrintingPreview.MasterFormatCode = AccMasterCode
                FrmPrintingPreview.MastType = 106
                FrmPrintingPreview.P_ProcessCode = 0
                FrmPrintingPreview.ShowDialog()
                FrmPrintingPreview.Dispose()

                vRecordSet.MoveNext()
            Loop
        End If


    End Sub

End Class
