Partial Public Class frmInventryVch_ReStr
    ' Bill-sundry grid row GridRowIndex after its GridColIndex cell changed. A sundry just chosen in the name column
    ' shows its master's type and fed-as unit; unless the caller has put the rate or amount in the grid
    ' (ValuesFromGrid), the master's default value fills the rate (or, for a fixed amount, the amount). The row is
    ' then kept in BSunInfo and vchData.GridBSInfo, and with Recalculate the sundries from this row on are worked out.
    Private Sub UpdateBSunRowSetting(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, ByVal ValuesFromGrid As Boolean, Optional ByVal Recalculate As Boolean = True)
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value) = 0 Then Exit Sub
        Dim BSun As MasterConfig.udtMasterBillSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value, ConstMasters.BillSundry, 0))
        With KpGridW2.Grid.Rows(GridRowIndex)
            If GridColIndex = GrdTag_BSName Then
                .Cells(GrdTag_BSType).Value = BSun.Type
                Select Case BSun.BSFedAs
                    Case BSFedAs_Percentage : .Cells(GrdTag_BSPerRs).Value = "%"
                    Case BSFedAs_PerMainQty : .Cells(GrdTag_BSPerRs).Value = "/MU"
                    Case BSFedAs_PerAltQty : .Cells(GrdTag_BSPerRs).Value = "/AU"
                    Case BSFedAs_PerSubQty : .Cells(GrdTag_BSPerRs).Value = "/SU"
                    Case Else : .Cells(GrdTag_BSPerRs).Value = ""
                End Select
                If Not ValuesFromGrid Then
                    If .Cells(GrdTag_BSPerRs).Value = "" Then
                        .Cells(GrdTag_BSAtRate).Value = ""
                        .Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(BSun.DefaultValue, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    Else
                        .Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(BSun.DefaultValue, 2)
                    End If
                End If
            End If
        End With
        If TmpQuery("Select SrNo from BSunInfo where FormID = ? and SrNo = ?", FormID, GridRowIndex).RecordCount = 0 Then
            TmpQuery("Insert into BSunInfo (FormID,SrNo,SeriesCode,VchType,TranType) values (?,?,?,?,2)", FormID, GridRowIndex, vchData.SeriesCode, InventryVchtype)
        End If
        InsertBSData()
        ReDim Preserve MasterStuctures.udtBSunGridDetails(UBound(vchData.GridBSInfo))
        loadBSunGridChanges(GridRowIndex, GridColIndex)
        recbillSunSetting(GridRowIndex, BSun)
        If Recalculate Then recbillsun(GridRowIndex, GridColIndex)
    End Sub

    ' Sundry rows from StartRow on are stored again from the grid and recalculated; with UpdateTotals the form's
    ' totals and GST labels are refreshed afterwards.
    Private Sub BSundry_EditCalculate(ByVal StartRow As Integer, ByVal ColIndex As Integer, ByVal UpdateTotals As Boolean)
        For r As Integer = StartRow To KpGridW2.Grid.RowCount - 1
            If Len(KpGridW2.Grid.Rows(r).Cells(GrdTag_BSName).Value) = 0 Then Exit For
            UpdateBSunRowSetting(r, ColIndex, True, False)
        Next
        recbillsun(StartRow, ColIndex)
        If UpdateTotals Then UpdateFormTotalLabel(True)
    End Sub

    ' Consumed-grid totals changed: they are shown again and the sundries recalculated over them.
    Private Sub BSundry_EditCalculate_Consumed(ByVal StartRow As Integer, ByVal ColIndex As Integer, ByVal UpdateTotals As Boolean)
        UpdateFormTotalLabel_Consumed()
        BSundry_EditCalculate(StartRow, ColIndex, UpdateTotals)
    End Sub

    ' With ShowInfo the voucher's GST summary (frmGSTInfo over this form's rows) is shown; otherwise the GST summary
    ' list on the form is refreshed while it is shown. False when GST is not enabled for the company.
    Private Function vchGST_check(ByVal ShowInfo As Boolean) As Boolean
        If Not CompanyInfoIxdatix.EnableGST Then Return False
        If ShowInfo Then
            Dim f As New frmGSTInfo
            f.FormID = FormID
            f.ShowDialog(Me)
            f.Dispose()
        ElseIf TaxList.Visible Then
            LoadListGstDetails()
        End If
        Return True
    End Function

    ' New SQL on the working (tmp) database with ? placeholders.
    Private Function TmpQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As ADODB.Recordset
        Return GlobalConstant.KP_Query(Sql, 2, Values)
    End Function
End Class
