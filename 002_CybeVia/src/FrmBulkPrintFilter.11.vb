' Bulk-prints sale quotations (voucher type 26) and sale orders (voucher type 12) using the filter
' entries read from ss. Each routine first resolves the print format code from ss(7). If that
' format is STANDARD and has no saved settings, it opens the standard design dialog. It then sets
' the shared print globals and builds a Tran1 query from the account, series and date or
' voucher-number filters. Finally it opens the preview form once per matching voucher, in date,
' number and code order. The two routines differ only in the voucher type and the window title
' text.
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every sale quotation that passes the filters, one modal preview at a time; 26 is used
    ''' for the format lookup, the vchtype filter and the series lookup alike.
    ''' </summary>
    Private Sub DocPrintBPSaleQuotation(ByVal P_PRintID As Integer)
        Dim mFormatCode As Long = 0
        mFormatCode = GlobalConstant.C_MS.MasterName2Code(ss(7), 105, 26)
        Dim mDs As ADODB.Recordset = New ADODB.Recordset
        Dim mQStr As String, mVchNo As String

        mQStr = ""
        ' The comparison uses UCase, so a format name of "Standard" in any letter case goes down
        ' this path.
        If UCase(ss(7)) = "STANDARD" Then
            mQStr = "Select * from master1 where code  =" & mFormatCode
            mDs = GlobalConstant.C_EQ.RunSqlQueryReturn(mQStr, 1)
            ' The design dialog opens only when all nine fields P1 to P9 of the format's master1
            ' row are empty, so an already configured standard format is printed as is.
            If mDs.Fields("P1").Value = "" And mDs.Fields("P2").Value = "" And mDs.Fields("P3").Value = "" And mDs.Fields("P4").Value = "" And _
                mDs.Fields("P5").Value = "" And mDs.Fields("P6").Value = "" And mDs.Fields("P7").Value = "" And mDs.Fields("P8").Value = "" And mDs.Fields("P9").Value = "" Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & GlobalConstant.C_MS.Vchtype2LongName(Val(mDs.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(mDs.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = mFormatCode
                GlobalConstant.C_CI.SetPrintFormatCode(mFormatCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()

            End If
            ' The two-second pause and message pump run for every STANDARD format, whether or not
            ' the dialog was shown.
            System.Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        ' The format code is set again here so it applies on both paths, including when the dialog
        ' was skipped or has already been disposed.
        GlobalConstant.C_CI.SetPrintFormatCode(mFormatCode, ss(13))
        GlobalConstant.C_CI.CurrentPrintCopyNumber(1) '-------To fix the crash if copy option open from Settings , Is resting To-1 in CurrentPrintCopyNumber()
        GlobalVariables.D_PrinterName = ss(9)

        GlobalVariables.D_PrintID = P_PRintID
        ' The two subqueries return V4 and V5 of the master1 row that Tran1.V3 points to, as TType
        ' and TRegion; the loop below uses them to choose the tax type.
        mQStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        mQStr = mQStr & " where vchtype = " & 26 & ""

        ' An ss(0) value other than the four listed adds no account clause, which behaves the same
        ' as "All".
        If ss(0) = "All" Then
            mQStr = mQStr & ""
        ElseIf ss(0) = "ONE" Then
            mQStr = mQStr & " and v1 in (" & GlobalConstant.C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' The getAccGrp result is followed directly by -1, so if it returns "5,7," the clause
            ' reads parentgrp in (5,7,-1).
            mQStr = mQStr & " and v1 in (select code from master1 where parentgrp in (" & ReportModule.getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            mQStr = mQStr & " and v1 in (" & GlobalConstant.TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            mQStr = mQStr & ""
        Else
            mQStr = mQStr & " and seriescode = " & GlobalConstant.C_MS.MasterSeriesName2Code(ss(6), 26) & "  "
        End If

        ' The Voucher range compares trimmed voucher numbers as text, so "10" falls before "9".
        ' Single quotes in the bounds are doubled before they are embedded. An ss(3) value other
        ' than Date or Voucher adds no range.
        If ss(3) = "Date" Then
            mQStr = mQStr & " and dated >= " & GlobalVariables.KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & GlobalVariables.KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            mQStr = mQStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        ' Sorting by date, then number, then code fixes the order in which the previews appear.
        mQStr = mQStr & " order by dated,VchNo,vchcode"

        mDs = GlobalConstant.C_EQ.RunSqlQueryReturn(mQStr, 1)

        ' When nothing matches, no preview opens and the method ends after setting the print
        ' globals.
        If mDs.RecordCount > 0 Then
            While Not mDs.EOF
                mVchNo = Trim(mDs.Fields("VchNo").Value)


                GlobalVariables.D_PrinterTitle = "Sale Quotation Invoice - " & mVchNo

                ' For a TType of 2, P_TaxType becomes TRegion plus one, so a TRegion of 0 gives 1
                ' and 1 gives 2. Any other TType gives 0.
                If mDs.Fields("TType").Value = 2 Then '-----Sale 
                    frmPrintingPreview.P_TaxType = Val(mDs.Fields("TRegion").Value) + 1
                Else '--Purchase
                    frmPrintingPreview.P_TaxType = 0
                End If
                ' This runs for each voucher before the preview properties are assigned and the
                ' preview is shown.
                CheckEmailOrRALBETOOption(mDs.Fields("Vchcode").Value, mFormatCode)
                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = mDs.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = mDs.Fields("Vchcode").Value
                frmPrintingPreview.VchType = mDs.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = mFormatCode
                frmPrintingPreview.MastType = 105
                frmPrintingPreview.P_ProcessCode = 0
                ' The preview is modal, so the loop waits for each voucher. Disposing it means the
                ' next access to the default frmPrintingPreview creates a fresh instance.
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()
                mDs.MoveNext()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the quotation routine, using voucher type 12 for the format lookup, the query
    ''' and the series code, and a "Sale Order Invoice" title.
    ''' </summary>
    Private Sub DocPrintBPSaleOrder(ByVal P_PRintID As Integer)
        Dim mFormatCode As Long = 0
        mFormatCode = GlobalConstant.C_MS.MasterName2Code(ss(7), 105, 12)
        Dim mDs As ADODB.Recordset = New ADODB.Recordset
        Dim mQStr As String, mVchNo As String

        mQStr = ""
        ' Opens the design dialog only for a STANDARD format whose P1 to P9 fields are all empty,
        ' as in the quotation routine.
        If UCase(ss(7)) = "STANDARD" Then
            mQStr = "Select * from master1 where code  =" & mFormatCode
            mDs = GlobalConstant.C_EQ.RunSqlQueryReturn(mQStr, 1)
            If mDs.Fields("P1").Value = "" And mDs.Fields("P2").Value = "" And mDs.Fields("P3").Value = "" And mDs.Fields("P4").Value = "" And _
                mDs.Fields("P5").Value = "" And mDs.Fields("P6").Value = "" And mDs.Fields("P7").Value = "" And mDs.Fields("P8").Value = "" And mDs.Fields("P9").Value = "" Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & GlobalConstant.C_MS.Vchtype2LongName(Val(mDs.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(mDs.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = mFormatCode
                GlobalConstant.C_CI.SetPrintFormatCode(mFormatCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()

            End If
            System.Threading.Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        GlobalConstant.C_CI.SetPrintFormatCode(mFormatCode, ss(13))
        GlobalConstant.C_CI.CurrentPrintCopyNumber(1) '-------To fix the crash if copy option open from Settings , Is resting To-1 in CurrentPrintCopyNumber()
        GlobalVariables.D_PrinterName = ss(9)

        GlobalVariables.D_PrintID = P_PRintID
        mQStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        ' Limits the query to voucher type 12; the account, series and range clauses that follow
        ' are built exactly as for quotations.
        mQStr = mQStr & " where vchtype = " & 12 & ""

        If ss(0) = "All" Then
            mQStr = mQStr & ""
        ElseIf ss(0) = "ONE" Then
            mQStr = mQStr & " and v1 in (" & GlobalConstant.C_MS.MasterName2Code(ss(2), 2, 0) & ")"
        ElseIf ss(0) = "GROUP" Then
            mQStr = mQStr & " and v1 in (select code from master1 where parentgrp in (" & ReportModule.getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            mQStr = mQStr & " and v1 in (" & GlobalConstant.TempSelectedAccount & ")"
        End If

        If ss(6) = "--All Series--" Then
            mQStr = mQStr & ""
        Else
            mQStr = mQStr & " and seriescode = " & GlobalConstant.C_MS.MasterSeriesName2Code(ss(6), 12) & "  "
        End If

        If ss(3) = "Date" Then
            mQStr = mQStr & " and dated >= " & GlobalVariables.KP_DateQry(CDate(ss(4)), 0) & "  and dated <= " & GlobalVariables.KP_DateQry(CDate(ss(5)), 0) & "  "
        ElseIf ss(3) = "Voucher" Then
            mQStr = mQStr & " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        mQStr = mQStr & " order by dated,VchNo,vchcode"

        mDs = GlobalConstant.C_EQ.RunSqlQueryReturn(mQStr, 1)

        If mDs.RecordCount > 0 Then
            While Not mDs.EOF
                mVchNo = Trim(mDs.Fields("VchNo").Value)


                ' The voucher number was trimmed first, so the title has no padding around it.
                GlobalVariables.D_PrinterTitle = "Sale Order Invoice - " & mVchNo

                If mDs.Fields("TType").Value = 2 Then '-----Sale 
                    frmPrintingPreview.P_TaxType = Val(mDs.Fields("TRegion").Value) + 1
                Else '--Purchase
                    frmPrintingPreview.P_TaxType = 0
                End If
                CheckEmailOrRALBETOOption(mDs.Fields("Vchcode").Value, mFormatCode)
                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = mDs.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = mDs.Fields("Vchcode").Value
                frmPrintingPreview.VchType = mDs.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = mFormatCode
                frmPrintingPreview.MastType = 105
                frmPrintingPreview.P_ProcessCode = 0
                ' Each order waits for its modal preview to close and is then disposed before the
                ' recordset moves to the next row.
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()
                mDs.MoveNext()
            End While
        End If
    End Sub

End Class
