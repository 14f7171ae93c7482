' Saves the rows of the item parameter grid to the ItemParameterDetails table for the current bin,
' and fills barcode or batch codes into the grid's current row. AutugenrateBCN writes a code and
' its counter value into the BCN, Batch and BCNBatch_AutoNo cells. InsertGridChanges later reads
' those cells, normalises each row and inserts it. Both routines depend on form-level state set
' elsewhere: BinCode, BinSrno, MCCode, ItemGrpCode, AutoNumber, tmpAlphanumeric_Type and the
' column tags. Every text value placed inside quotes in the generated SQL passes through SqlText.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"

#End Region

    ''' <summary>
    ''' Concatenating with an empty string turns Nothing into "", and each single quote is doubled
    ''' so the value stays inside its quoted literal. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Replaces the bin's saved detail rows with the grid contents, one INSERT per row. Any error
    ''' is passed on to the caller.
    ''' </summary>
    Private Sub InsertGridChanges()
        On Error GoTo ErrHandler
        ' Resets the shared G_RecordSet_Arry to a single element before saving.
        ReDim G_RecordSet_Arry(0)

        Dim RsTemp As New ADODB.Recordset, Qry As String
        'Delete all the rows
        Qry = "Delete from  ItemParameterDetails where  bincode = " & BinCode & " "
        ' The delete runs before any insert, so after a full run the table holds exactly the grid
        ' rows up to the first blank one.
        RsTemp = C_EQ.RunTmpSqlQueryExecute(Qry, 1)

        Dim i As Integer
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Saving stops at the first row whose Param1 cell is empty, so rows below a blank row
            ' are not saved.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                Exit Sub
            End If


            ' Only the first visible column in this priority order supplies the code: manual BCN,
            ' manual batch, BCN, batch. That value is copied into both the BCN and Batch cells, so
            ' both saved columns hold the same code.
            If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual).Value
            ElseIf KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
            End If

            ' Hidden lot and tracking columns are stored as "Opn." rather than as blanks.
            If Not KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible Then KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value = "Opn."
            If Not KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value = "Opn."
            ' Prices that are zero or not numeric (Val returns 0) are rewritten as "0.00" so the
            ' cells hold a consistent value.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value = "0.00"

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value = "0.00"
            ' Amount is defaulted before the unit prices below are derived from it. Each unit
            ' price is Amount divided by that unit's quantity, and a zero quantity keeps the
            ' existing price. For example, Amount 120 with MainQty 10 gives MainPrice 12.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = "0.00"

            'Forming Unit wise Price
            If Not KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = _
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value
            If Not KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = _
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value
            If Not KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = _
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value

            ' Five slots, one per parameter column. Slots at or beyond ConfigParam.SrNo stay
            ' Nothing and are saved as empty strings through SqlText.
            Dim ParaValue(5 - 1) As String
            ' The configuration is reloaded for every row using the same ItemGrpCode.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            Dim j As Integer
            For j = 0 To ConfigParam.SrNo - 1
                ' A predefined parameter is stored as the "@#@#@#" marker followed by the code
                ' looked up from the cell's name. Otherwise the raw cell text is stored.
                If j = 0 And ConfigParam.Predefine1 = 1 Then
                    ParaValue(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf j = 1 And ConfigParam.Predefine2 = 1 Then
                    ParaValue(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf j = 2 And ConfigParam.Predefine3 = 1 Then
                    ParaValue(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf j = 3 And ConfigParam.Predefine4 = 1 Then
                    ParaValue(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf j = 4 And ConfigParam.Predefine5 = 1 Then
                    ParaValue(j) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                ElseIf j = 0 Then
                    ParaValue(j) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
                ElseIf j = 1 Then
                    ParaValue(j) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
                ElseIf j = 2 Then
                    ParaValue(j) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
                ElseIf j = 3 Then
                    ParaValue(j) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
                ElseIf j = 4 Then
                    ParaValue(j) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value
                End If
            Next

            Dim BCNBatch_AutoNo As Long

            ' An empty AutoNo cell saves as 0. Codes created by the random branch of
            ' AutugenrateBCN also store 0.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCNBatch_AutoNo).Value = Nothing Then
                BCNBatch_AutoNo = 0
            Else
                BCNBatch_AutoNo = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCNBatch_AutoNo).Value
            End If

            ' The values are positional and must match the table's column order. Dates are written
            ' as #dd-MMM-yyyy# literals. The row's position i + 1 becomes its serial, and Amount
            ' is repeated in several columns.
            Qry = "Insert into  ItemParameterDetails " & _
                 "VALUES ( 0,0,0,0,'',#" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#,#" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# , " & _
                 " 0 ," _
                 & MCCode & "," & 0 & "," & BinCode & "," & BinSrno & " , " & i + 1 & ", " & _
                Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & " , " & _
                Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value) & " , " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value) & " , " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & _
                Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", '" & _
                SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value) & "' , '" & SqlText(ParaValue(0)) & "', '" & SqlText(ParaValue(1)) & "', '" & SqlText(ParaValue(2)) & "', '" & SqlText(ParaValue(3)) & "', '" & SqlText(ParaValue(4)) & "', " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) & " , " & _
                Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) & " , " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) & " , " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & " , '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value) & "', " & BCNBatch_AutoNo & ", '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value) & "', " & _
                "" & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value, 2, 0) & ", " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ",0, " & _
                "" & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "," & _
                "" & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) & "," & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "   , #" & _
                "" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , " & _
                "'" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value) & "',0,0,0," & _
                MCCode & "," & BinCode & ",'','','" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNNo).Value) & "','" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value) & "' ) "
            RsTemp = C_EQ.RunTmpSqlQueryExecute(Qry, 1)

        Next
        Exit Sub
' Err.Raise re-throws the original number, source and description, so the caller sees the same
' error.
ErrHandler:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Fills the current row's visible BCN and/or Batch cells with a new code. The ByRef arguments
    ''' are only read here, not changed.
    ''' </summary>
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
        ' Types 0 and 1 build a random suffix. Any other type uses the form-level AutoNumber
        ' counter.
        If tmpAlphanumeric_Type = 0 Or tmpAlphanumeric_Type = 1 Then
            Const charas As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
            Const numbers As String = "0123456789"
            Dim chars() As Char = charas.ToCharArray()
            Dim number() As Char = numbers.ToCharArray()
            Dim rnd As New Random()
            Dim s As String = String.Empty
            ' The suffix grows until prefix plus suffix reaches AutonumberWidth. If the width is
            ' not larger than the prefix, the suffix stays empty. For example, prefix "AB" with
            ' width 8 gives six random characters.
            While s.Length < AutonumberWidth - Len(prefix)
                If tmpAlphanumeric_Type = 0 Then
                    ' For type 0, each pass adds a letter or digit only half the time. This
                    ' changes the number of passes, not the final length.
                    If rnd.Next(0, 2) = 0 Then
                        s += chars(rnd.Next(0, chars.Length))
                    End If
                End If
                If tmpAlphanumeric_Type = 1 Then
                    s += number(rnd.Next(0, number.Length))
                End If
            End While
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix & s
            ' A random code has no counter value, so AutoNo is stored as 0.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = prefix & s
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
        Else
            ' The counter advances before use, so codes start at the value after the one already
            ' held.
            AutoNumber = AutoNumber + 1
            Dim tmpPrefix As String

            ' In VB an empty string equals Nothing, so both a missing prefix and "" fall back to
            ' "1".
            If prefix = Nothing Then
                tmpPrefix = "1"
            Else
                tmpPrefix = prefix
            End If

            ' This pads the number with zeros so the whole code fills the width. For example,
            ' prefix "B", width 6 and AutoNumber 42 give "B00042". Digits beyond the width are not
            ' cut off. If the width is smaller than the prefix, the number follows it unpadded.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            ' The counter value is stored with the code so that InsertGridChanges saves it as
            ' BCNBatch_AutoNo.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Trim(tmpPrefix & AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"c))
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber

        End If
    End Sub
End Class
