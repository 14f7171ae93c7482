' Rewrites the saved serial-number records of one bin from the rows of this form's grid.
' InsertGridChanges first deletes every record for BINCode, then builds one Insert statement per
' grid row from the row's cells and form-level values such as ItemCode, MCCode, MCSrno and
' WarrantyMonth. SqlQuoteText prepares each text cell for those statements. A progress bar is
' widened and advanced as rows are written.
Imports BarcodeLib
Imports GALRAZO
Imports System.Math
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull, otherwise doubles each apostrophe so the text
    ''' can sit inside a single-quoted SQL literal, e.g. 2' cable becomes 2'' cable.
    ''' </summary>
    Private Function SqlQuoteText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Replace(CStr(Value), "'", "''")
    End Function

    ''' <summary>
    ''' Replaces every serial record of this bin with one record per grid row. Any runtime error
    ''' jumps to ErrHand, which raises it again to the caller. Rows already inserted stay, and the
    ''' earlier delete is not undone.
    ''' </summary>
    Private Sub InsertGridChanges()

        On Error GoTo ErrHand
        Dim Rs As ADODB.Recordset
        Dim Fld As String
        Dim I As Integer
        Dim mAltQty As Double, mSubQty As Double
        Dim SQL As String, PPrice As Double

        Rs = New ADODB.Recordset
        ' The delete runs before any insert, so the grid becomes the complete set for the bin; an
        ' empty grid leaves the bin with no serial records.
        Rs = C_EQ.RunTmpSqlQueryExecute("Delete from  ItemSerialNumer where bincode  = " & BINCode, 1)
        For I = 0 To KpGridW1.Grid.Rows.Count - 1

            ' The first row with an empty serial cell ends the whole save: rows after it are not
            ' written and the progress bar stays where it was.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_SerialNum).Value = Nothing Then

                Exit Sub
            End If
            ' Val gives 0 for blank or non-numeric text, so such price cells become "0.00" and the
            ' CDbl calls in the Insert cannot fail on them.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = "0.00"
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = AltConfactorValue
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = SubConFactorValue
            PPrice = 0
            mAltQty = 0
            mSubQty = 0
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = 1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = 1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = 1
            ' Because the three quantity cells were just set to 1, each division returns the row's
            ' Amount; e.g. Amount 250 gives MainPrice, AltPrice and SubPrice of 250.
            PPrice = CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value)
            mAltQty = CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value)
            mSubQty = CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value)

            SQL = "Insert into  ItemSerialNumer (VchCode,VchType,VchNo,VchItemSN,[Dated], ItemCode,MCCode,BinCode,GridSN,SerialNo,AutoSrNo,MonthVal,WarrantyMonth,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice, MRP,SalePrice1,SalePrice2,SalePrice3,Des1,Des2,Des3,Des4,Des5,Des6,Des7,Des8,Des9,Des10,Des11,Des12,Des13,Des14,Des15,Des16,Des17,Des18,Des19,Des20,V1,V2,V3,v4,v5,Supplier)"
            ' The date is written between # delimiters with a month name so day and month cannot
            ' be swapped. GridSN is the 1-based row position and MonthVal is the month of the
            ' company's financial-year start.
            SQL = SQL & " VALUES (0,0,''," & MCSrno & " ,#" & Format(CDate(KpGridW1.Grid.Rows(I).Cells(GrdTag_SerialDate).Value), "dd-MMM-yyyy") & "# ," & ItemCode & "," & MCCode & "," & BINCode & "," & (I + 1) & ",'" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_SerialNum).Value) & "'," & Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_AutoSrNo).Value) & "," & Month(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) & "," & WarrantyMonth & ", 1," & PPrice & " ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value) & "," & mAltQty & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value) & "," & mSubQty & ","
            SQL = SQL & "" & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value) & " ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value) & ", '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc1).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc2).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc3).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc4).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc5).Value) & "',"
            SQL = SQL & "'" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc6).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc7).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc8).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc9).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc10).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc11).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc12).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc13).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc14).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc15).Value) & "',"
            ' V1, V2, V3 and v5 all receive Amount and v4 receives PPrice. The supplier name goes
            ' through MasterName2Code and is placed unquoted, so the result must be a numeric
            ' literal.
            SQL = SQL & "'" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc16).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc17).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc18).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc19).Value) & "', '" & SqlQuoteText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc20).Value) & "', " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & "," & PPrice & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & ", " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Supplier).Value, 2, 0) & " "
            SQL = SQL & ")"

            C_EQ.RunTmpSqlQueryExecute(SQL, 1)

            ' Setting width and calling DoEvents on every row lets the form repaint while the loop
            ' holds the UI thread.
            ProgBar.Width = Me.Width - 50
            ProgBar.Left = 25
            Application.DoEvents()

            ProgBar.Visible = True
            Application.DoEvents()
            ' Percent is I*100/RowCount and is only shown above 2; with 50 rows, row 10 shows 20,
            ' and the last row shows 98, so the bar never reaches 100 here.
            If (I * 100 / KpGridW1.Grid.RowCount) > 2 And ProgBar.Visible = True Then ProgBar.Value = (I * 100 / KpGridW1.Grid.RowCount) : Application.DoEvents()


        Next I


        Exit Sub
ErrHand:
        ' Passes the original number, source and description back to the caller.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
End Class
