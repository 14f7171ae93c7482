' The three voucher imports: each sheet row (StartingRow to EndingRow, or up to the first blank
' row) becomes one voucher of two Tran2 lines (trantype 0, debit +, credit -) under a Tran1 header,
' the way the accounting vouchers store them. Accounts missing from the masters are created under
' the Dr / Cr group pickers.
Partial Public Class FrmImportExcelAccVoucher

    ''' <summary>
    ''' The mapping grid pairs a caption (column 0) with a sheet column letter (column 1); the first
    ''' row without a caption ends the mapping, captions without a letter are ignored, and a
    ''' repeated caption keeps its last letter.
    ''' </summary>
    Private Function ExcelRows() As List(Of Dictionary(Of String, String))
        Dim Rows As New List(Of Dictionary(Of String, String)), Map As New Dictionary(Of String, String)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            If Len(KpGridW1.Grid.Rows(i).Cells(1).Value) > 0 Then Map(Trim(KpGridW1.Grid.Rows(i).Cells(0).Value)) = Trim(KpGridW1.Grid.Rows(i).Cells(1).Value)
        Next
        ' With nothing mapped, Excel is not opened and no rows come back.
        If Map.Count = 0 Then Return Rows
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Sht As Microsoft.Office.Interop.Excel.Worksheet = App.Workbooks.Open(Trim(TxtPath.TextBox1.Text)).Worksheets(Trim(KpTextBox3.TextBox1.Text))
        Dim First As String = Map.Values.First(), LastRow As Long = Val(KpTextBox2.TextBox1.Text), R As Long = Val(KpTextBox1.TextBox1.Text)
        ' With an ending row of 0, reading stops at the first row whose first mapped column is
        ' blank: starting at 2 with rows 2 to 4 filled gives 3 rows.
        Do While (LastRow > 0 AndAlso R <= LastRow) OrElse (LastRow = 0 AndAlso Len(Trim(CStr(If(Sht.Range(First & R).Value, "")))) > 0)
            Dim Row As New Dictionary(Of String, String)
            For Each K In Map.Keys
                Dim V As Object = Sht.Range(Map(K) & R).Value
                ' Date cells become dd-MM-yyyy text; other cells become trimmed text, empty when
                ' blank.
                Row(K) = If(TypeOf V Is Date, Format(V, "dd-MM-yyyy"), Trim(CStr(If(V, ""))))
            Next
            Rows.Add(Row) : R += 1
        Loop
        App.Quit()
        Return Rows
    End Function

    ''' <summary>
    ''' The first caption with a non-empty value wins, so a sheet may use any of the listed
    ''' headings; the result is "" when none has a value.
    ''' </summary>
    Private Shared Function Fld(Row As Dictionary(Of String, String), ParamArray Captions() As String) As String
        For Each C In Captions
            If Row.ContainsKey(C) AndAlso Len(Row(C)) > 0 Then Return Row(C)
        Next
        Return ""
    End Function

    Private Function AccCode(ByVal Name As String, ByVal Grp As String) As Long
        ' A missing account is created under the given group and then looked up again.
        If GlobalConstant.C_MS.MasterName2Code(Name, 2) = 0 Then CreateAccMaster(Name, Grp)
        Return GlobalConstant.C_MS.MasterName2Code(Name, 2)
    End Function

    Private Sub ImportAccVouchers(ByVal VchType As Integer)
        Dim N As Integer
        For Each Row In ExcelRows()
            ' Commas are removed before Val, so "1,250.50" reads as 1250.5.
            Dim Amt As Double = Val(Replace(Fld(Row, "Amount", "Voucher_Amount"), ",", ""))
            Dim DrName As String = Fld(Row, "Debit_Account", "Dr_Account", "Account_Dr"), CrName As String = Fld(Row, "Credit_Account", "Cr_Account", "Account_Cr")
            ' Rows without an amount or without either account are skipped and not counted.
            If Amt = 0 OrElse DrName = "" OrElse CrName = "" Then Continue For
            ' The sheet's date and series take precedence over the screen's.
            Dim VDate As Date = GlobalConstant.SetDateString_2_DateDDMM(If(Fld(Row, "Voucher_Date") <> "", Fld(Row, "Voucher_Date"), txtDate.TextBox1.Text))
            Dim SerName As String = If(Fld(Row, "Voucher_Series") <> "", Fld(Row, "Voucher_Series"), txtVchSeries.TextBox1.Text)
            Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code(SerName, VchType)
            Dim VchNo As String = Fld(Row, "Voucher_No", "Vch_No")
            ' When the sheet gives no number, one is taken from the series for the voucher date.
            If VchNo = "" Then VchNo = GlobalConstant.C_MS.GetVchNumber(Series, VDate.ToString("dd.MM.yyyy"), "", NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman).VchNo
            Dim Narr As String = Fld(Row, "Narration", "Short_Narration")
            Dim Dr As Long = AccCode(DrName, TxtParentGrpDR.TextBox1.Text), Cr As Long = AccCode(CrName, TxtParentGrpCR.TextBox1.Text)
            GlobalConstant.KP_Query("Insert into Tran1 (vchtype, seriescode, dated, VchNo, amount, Narration1, Cancelled, ModificationTime) values (?,?,?,?,?,?,0,?)", 1, VchType, Series, VDate, VchNo, Amt, Narr, Now)
            ' The new header's code is read back as the largest vchcode in Tran1.
            Dim VchCode As Long = Val(GlobalConstant.KP_Query("Select max(vchcode) as v From Tran1", 1).Fields("v").Value & "")
            Dim SrNo As Integer = 0
            For Each L In {New Object() {Dr, Amt}, New Object() {Cr, -Amt}}
                SrNo += 1
                GlobalConstant.KP_Query("Insert into Tran2 (vchcode, SrNo, TranType, VchType, SeriesCode, dated, Vchno, mastercode1, Amount, t1) values (?,?,0,?,?,?,?,?,?,?)", 1, VchCode, SrNo, VchType, Series, VDate, VchNo, L(0), L(1), Narr)
            Next
            N += 1
        Next
        My.Forms.frmMsgOk.MsgImg.Image = My.Resources.smile
        My.Forms.frmMsgOk.lblTitle.Text = "Import"
        My.Forms.frmMsgOk.lblMsg.Text = N & " Voucher(s) Imported."
        My.Forms.frmMsgOk.ShowDialog(Me)
        My.Forms.frmMsgOk.Dispose()
    End Sub

    Private Sub ImportPaymentVoucher()
        ImportAccVouchers(19)
    End Sub

    Private Sub ImportReceiptVoucher()
        ImportAccVouchers(14)
    End Sub

    Private Sub ImportJournalVoucher()
        ImportAccVouchers(16)
    End Sub
End Class
