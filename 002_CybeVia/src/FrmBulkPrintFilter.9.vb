' Bulk-prints every sale or purchase voucher that matches the filter held in the form's ss array,
' showing one print preview per voucher. Each method resolves the chosen format (ss(7)) to a
' master code, opens the standard design dialog first when that format has no saved layout, and
' then sets the shared print state: format, copy number, printer and print id. It then builds one
' Tran1 query from the account, series and date or voucher-number filters and walks the rows in
' date, number and code order. The two methods differ only in voucher type (9 or 2) and in the
' printer title prefix.
Imports ADODB
Imports System.Threading

Partial Public Class FrmBulkPrintFilter
    Inherits Form

    Private Sub DocPrintBPSales(ByVal P_PRintID As Integer)
        Dim vCode As Long = 0
        ' Looks up the format name under master type 105 for voucher type 9; the same code is used
        ' in the layout check, the format setting and each preview.
        vCode = C_MS.MasterName2Code(ss(7), 105, 9)

        Dim rsProcess As New ADODB.Recordset
        Dim SqlStr As String = ""

        Dim TranVoucher As String

        ' The format name is compared case-insensitively, so "standard" also triggers the layout
        ' check.
        If UCase(ss(7)) = "STANDARD" Then ' Standard Format Checking
            SqlStr = "Select * from master1 where code  =" & vCode
            rsProcess = C_EQ.RunSqlQueryReturn(SqlStr)
            ' All nine P fields being empty means the format has no stored layout, so the user is
            ' asked to design one before any printing starts.
            Dim P_bool As Boolean = rsProcess.Fields("P1").Value = "" And rsProcess.Fields("P2").Value = "" And rsProcess.Fields("P3").Value = "" And rsProcess.Fields("P4").Value = "" And rsProcess.Fields("P5").Value = "" And rsProcess.Fields("P6").Value = "" And rsProcess.Fields("P7").Value = "" And rsProcess.Fields("P8").Value = "" And rsProcess.Fields("P9").Value = ""
            If P_bool = True Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(rsProcess.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(rsProcess.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = vCode
                C_CI.SetPrintFormatCode(vCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            ' The pause and message pump run whenever the format is Standard, whether or not the
            ' design dialog was shown.
            Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        ' The format is set again here because the design branch may not have run; the copy
        ' counter is then reset to 1 before the first voucher.
        C_CI.SetPrintFormatCode(vCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        ' TType and TRegion come from the master record that the voucher's V3 points to and drive
        ' the tax type chosen per row below.
        SqlStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SqlStr = SqlStr & " where vchtype = " & 9 & ""

        If ss(0) = "All" Then
            SqlStr = SqlStr + ""
        ElseIf ss(0) = "ONE" Then 'One
            SqlStr = SqlStr + " and v1 in (" & C_MS.MasterName2Code(ss(2), 2) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' The literal -1 is appended directly after getAccGrp's text; if that text is empty
            ' the clause becomes "in (-1)", which is still valid SQL.
            SqlStr = SqlStr + " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SqlStr = SqlStr + " and v1 in (" & TempSelectedAccount & ")"
            ' The temp table is dropped only after TempSelectedAccount has been copied into the
            ' SQL text, so the query no longer depends on it.
            Call DeleteTempTable()
        End If

        If ss(6) = "--All Series--" Then 'Series
            SqlStr = SqlStr + ""
        Else
            SqlStr = SqlStr + " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 9) & "  "
        End If

        If ss(3) = "Date" Then
            SqlStr = SqlStr + " and dated >= " & KP_DateQry(CDate(ss(4))) & "  and dated <= " & KP_DateQry(CDate(ss(5))) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' Voucher numbers are compared as text after left-trimming, so the range is
            ' lexicographic: "10" to "20" includes "100" but not "9". Quotes are doubled so each
            ' bound stays a string literal.
            SqlStr = SqlStr + " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If

        SqlStr = SqlStr + " order by dated,VchNo,vchcode"

        rsProcess = C_EQ.RunSqlQueryReturn(SqlStr)

        ' With no matching rows nothing is printed and the method returns silently.
        If rsProcess.RecordCount > 0 Then

            While rsProcess.EOF = False
                TranVoucher = Trim(rsProcess.Fields("VchNo").Value)

                D_PrinterTitle = "Sale Invoice - " & TranVoucher

                ' A master V4 of 2 selects a region-based tax type: TRegion 0 gives 1 and TRegion
                ' 1 gives 2. Any other V4 gives 0.
                If rsProcess.Fields("TType").Value = 2 Then ' Sale
                    frmPrintingPreview.P_TaxType = (Val(rsProcess.Fields("TRegion").Value)) + 1 'I
                Else
                    frmPrintingPreview.P_TaxType = 0 'O
                End If

                ' Called for every voucher, before the preview form is configured and shown.
                CheckEmailOrRALBETOOption((rsProcess.Fields("Vchcode").Value), vCode)

                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = rsProcess.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = rsProcess.Fields("Vchcode").Value
                frmPrintingPreview.VchType = rsProcess.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = vCode
                frmPrintingPreview.MastType = 105
                frmPrintingPreview.P_ProcessCode = 0
                ' Shown modally, so vouchers are handled one at a time; the form is disposed
                ' before the cursor moves to the next row.
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()

                rsProcess.MoveNext()
            End While
        End If
    End Sub

    Private Sub DocPrintBPPurchase(ByVal P_PRintID As Integer)
        Dim vCode As Long = 0
        ' Same lookup as the sale method but for voucher type 2; every later step uses this code.
        vCode = C_MS.MasterName2Code(ss(7), 105, 2)

        Dim rsProcess As New ADODB.Recordset
        Dim SqlStr As String = ""

        Dim TranVoucher As String

        ' The standard-format check matches the sale method, including the two-second pause after
        ' it.
        If UCase(ss(7)) = "STANDARD" Then ' Standard Format Checking
            SqlStr = "Select * from master1 where code  =" & vCode
            rsProcess = C_EQ.RunSqlQueryReturn(SqlStr)
            Dim P_bool As Boolean = rsProcess.Fields("P1").Value = "" And rsProcess.Fields("P2").Value = "" And rsProcess.Fields("P3").Value = "" And rsProcess.Fields("P4").Value = "" And rsProcess.Fields("P5").Value = "" And rsProcess.Fields("P6").Value = "" And rsProcess.Fields("P7").Value = "" And rsProcess.Fields("P8").Value = "" And rsProcess.Fields("P9").Value = ""
            If P_bool = True Then
                frmStandardPrintDesign.KpBackScreen1.lblTitle.Text = "Standard Document Setting (" & C_MS.Vchtype2LongName(Val(rsProcess.Fields("V1").Value)) & ")  "
                frmStandardPrintDesign.tmpVchType = Val(rsProcess.Fields("V1").Value)
                frmStandardPrintDesign.ModMasterCode = vCode
                C_CI.SetPrintFormatCode(vCode, ss(13))
                frmStandardPrintDesign.MasterType = 105
                frmStandardPrintDesign.PrintingTypeInvAccount = 1
                frmStandardPrintDesign.ShowDialog(Me)
                frmStandardPrintDesign.Dispose()
            End If
            Thread.Sleep(2000)
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Re-applies the format and resets the copy number before the purchase loop, whatever the
        ' design branch did.
        C_CI.SetPrintFormatCode(vCode, ss(13))
        C_CI.CurrentPrintCopyNumber(1)
        D_PrinterName = ss(9)
        D_PrintID = P_PRintID

        SqlStr = "Select dated,VchNo,VchType,vchcode,SeriesCode,(Select M1.V4 From master1 as M1 Where M1.Code=Tran1.V3) as TType,(Select M1.V5 From master1 as M1 Where M1.Code=Tran1.V3) as TRegion from Tran1"
        SqlStr = SqlStr & " where vchtype = " & 2 & ""

        If ss(0) = "All" Then
            SqlStr = SqlStr + ""
        ElseIf ss(0) = "ONE" Then 'One
            SqlStr = SqlStr + " and v1 in (" & C_MS.MasterName2Code(ss(2), 2) & ")"
        ElseIf ss(0) = "GROUP" Then
            ' A group filter restricts the account column v1 to masters whose parentgrp is in
            ' getAccGrp's list plus -1.
            SqlStr = SqlStr + " and v1 in (select code from master1 where parentgrp in (" & getAccGrp(ss(1)) & "-1)) "
        ElseIf ss(0) = "SELECTED" Then
            SqlStr = SqlStr + " and v1 in (" & TempSelectedAccount & ")"
            ' The selection has already been embedded in SqlStr before the temp table is deleted.
            Call DeleteTempTable()
        End If

        If ss(6) = "--All Series--" Then 'Series
            SqlStr = SqlStr + ""
        Else
            ' The series name is resolved against voucher type 2, so a sale series name will not
            ' match here.
            SqlStr = SqlStr + " and seriescode = " & C_MS.MasterSeriesName2Code(ss(6), 2) & "  "
        End If

        If ss(3) = "Date" Then
            SqlStr = SqlStr + " and dated >= " & KP_DateQry(CDate(ss(4))) & "  and dated <= " & KP_DateQry(CDate(ss(5))) & "  "
        ElseIf ss(3) = "Voucher" Then
            ' The range uses the same text comparison and quote doubling as in the sale method.
            SqlStr = SqlStr + " and ltrim(VchNo) >= '" & Replace(ss(4), "'", "''") & "'  and ltrim(VchNo) <= '" & Replace(ss(5), "'", "''") & "'  "
        End If
        SqlStr = SqlStr + " order by dated,VchNo,vchcode"

        rsProcess = C_EQ.RunSqlQueryReturn(SqlStr)

        If rsProcess.RecordCount > 0 Then

            While rsProcess.EOF = False
                TranVoucher = Trim(rsProcess.Fields("VchNo").Value)

                ' The title carries the trimmed voucher number, for example "Purchase Invoice -
                ' P/12".
                D_PrinterTitle = "Purchase Invoice - " & TranVoucher

                ' Uses the same tax-type mapping as sales: V4 of 2 gives TRegion plus 1, otherwise
                ' 0.
                If rsProcess.Fields("TType").Value = 2 Then
                    frmPrintingPreview.P_TaxType = (Val(rsProcess.Fields("TRegion").Value)) + 1 'I
                Else
                    frmPrintingPreview.P_TaxType = 0 'O
                End If

                CheckEmailOrRALBETOOption((rsProcess.Fields("Vchcode").Value), vCode)

                frmPrintingPreview.Copies = Val(ss(8))
                frmPrintingPreview.PrintCopyTitle = Val(ss(13))
                frmPrintingPreview.P_FormatName = ss(7)
                frmPrintingPreview.SeriesCode = rsProcess.Fields("SeriesCode").Value
                frmPrintingPreview.VchCode = rsProcess.Fields("Vchcode").Value
                frmPrintingPreview.VchType = rsProcess.Fields("VchType").Value
                frmPrintingPreview.MasterFormatCode = vCode
                frmPrintingPreview.MastType = 105
                frmPrintingPreview.P_ProcessCode = 0
                ' Each preview receives the copy count from ss(8) and the copy title from ss(13),
                ' then is disposed before the next row.
                frmPrintingPreview.ShowDialog()
                frmPrintingPreview.Dispose()

                rsProcess.MoveNext()
            End While
        End If
    End Sub

End Class
