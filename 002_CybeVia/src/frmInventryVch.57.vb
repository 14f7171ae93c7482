' Fills the discount and markup account cells of the current voucher grid row, and checks whether
' a percentage entry is above 100 for the row's discount or markup structure. The two Setting
' methods follow one pattern. Each fetches the account list for a master code from the master
' service and copies up to five entries into the row's numbered account cells. It then gives any
' cell that still reads as zero the goods account of the sale/purchase type found for the form's
' own type code and the row's IGST tax category. ValidDiscountMarkup reads the structure's lines
' from the disstructure table using the structure code already stored in the row, and all three
' methods act on KpGridW1's current row, so a row must be current before they run.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes to the grid's current row, whichever row that is when called.
    ''' </summary>
    Private Sub SettingMarkupAccounts(ByRef masterCode As Long, ByVal Rowindex As Integer)
        Dim i As Integer
        Dim strGroups As String
        Dim AllDiscountMarkupAccounts As New GALRAZO.MasterService.udtDiscountMarkupAccounts
        ' The same service call feeds both the markup and the discount accounts; only the target
        ' cells differ between the two methods.
        AllDiscountMarkupAccounts = GlobalConstant.C_MS.GetAllDiscountMarkupAccounts(masterCode)
        ' If AccountHeadPost is not an array, nothing is written, not even the goods-account
        ' defaults below.
        If IsArray(AllDiscountMarkupAccounts.AccountHeadPost) = True Then
            ' The loop starts at 1, so element 0 is never copied, and elements above 5 have no
            ' cell to go to.
            For i = 1 To UBound(AllDiscountMarkupAccounts.AccountHeadPost)
                ' Element i goes to markup cell i, so a list with UBound 3 fills cells 1 to 3 and
                ' leaves cells 4 and 5 as they were.
                If i = 1 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 2 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 3 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 4 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 5 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                ''------------------Setting Account to be Displyed --------------------------------
                Dim STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType

                ' The local STypes shadows the form field, so Me. is needed to reach the form's
                ' own type code; the lookup runs again on every pass and keys on the row's IGST
                ' category.
                STypes = GlobalConstant.C_MConfig.LoadSaleTypeItmVchMaster(Me.STypes.MasterCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value())
                ' Val returns 0 for blank or non-numeric text, so empty cells also get GoodsAcc.
                ' Trace with two posts: pass 1 sets cell 1 and defaults cells 2 to 5, then pass 2
                ' overwrites cell 2 with post 2. Cells 3 to 5 keep GoodsAcc, and a post that
                ' itself reads as 0 is replaced by GoodsAcc.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value = STypes.GoodsAcc
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SettingMarkupAccounts but fills the DiscountAccountName cells of the current row.
    ''' </summary>
    Private Sub SettingDiscountAccounts(ByRef masterCode As Long, ByVal Rowindex As Integer)
        Dim i As Integer
        Dim strGroups As String
        Dim AllDiscountMarkupAccounts As New GALRAZO.MasterService.udtDiscountMarkupAccounts
        ' The returned list is positional: element i maps to discount cell i for i from 1 to 5.
        AllDiscountMarkupAccounts = GlobalConstant.C_MS.GetAllDiscountMarkupAccounts(masterCode)
        If IsArray(AllDiscountMarkupAccounts.AccountHeadPost) = True Then
            For i = 1 To UBound(AllDiscountMarkupAccounts.AccountHeadPost)
                If i = 1 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 2 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 3 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 4 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                If i = 5 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value = AllDiscountMarkupAccounts.AccountHeadPost(i)
                ''------------------Setting Account to be Displayed --------------------------------
                Dim STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType

                ' Same shadowing as in the markup method, so Me.STypes is the form's type and
                ' STypes is the looked-up result.
                STypes = GlobalConstant.C_MConfig.LoadSaleTypeItmVchMaster(Me.STypes.MasterCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value())
                ' Any cell still zero after this pass's copy gets GoodsAcc, and later passes
                ' overwrite their own cell with the real post.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value = STypes.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value = STypes.GoodsAcc
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when some line of the structure is a percent type and the entered value is
    ''' above 100, so a True result flags an out-of-range percentage.
    ''' </summary>
    Private Function ValidDiscountMarkup(ByRef txtNumberValue As Double, Optional ByVal tmpDiscount As Boolean = True) As Boolean
        Dim adrs As New ADODB.Recordset
        Dim tmpSQL As String
        Dim i As Integer
        ' Defaults to False, so a structure with no percent lines, or a value of 100 or less,
        ' returns False.
        ValidDiscountMarkup = False
        Dim tmpField(4) As String
        Dim tmpAmtOn(4) As String
        i = 0
        If tmpDiscount Then
            ' Val turns a blank structure cell into 0, so the query then asks for mastercode 0.
            tmpSQL = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & CLng(Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value)) & "  order by srno"
        Else
            tmpSQL = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & CLng(Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value)) & "  order by srno"
        End If
        ' Rows come back in srno order, so slot 0 of tmpField is the structure's first line.
        adrs = GlobalConstant.C_EQ.RunSqlQueryReturn(tmpSQL, 1)
        Do While Not adrs.EOF
            ' naturedisc codes 0 and 5 both count as percentages for the check below, while 1 to 4
            ' are amount or quantity kinds that never trigger it.
            If adrs.Fields("naturedisc").Value = 0 Then
                tmpField(i) = "Percent"
                ' ValueCalOn picks the base the percent applies to; codes other than 0, 1 and 2
                ' leave the label empty.
                If adrs.Fields("ValueCalOn").Value = 0 Then
                    tmpAmtOn(i) = "Item Price"
                ElseIf adrs.Fields("ValueCalOn").Value = 1 Then
                    tmpAmtOn(i) = "Item MRP"
                ElseIf adrs.Fields("ValueCalOn").Value = 2 Then
                    tmpAmtOn(i) = "Item ListPrice"
                End If
            ElseIf adrs.Fields("naturedisc").Value = 5 Then
                tmpField(i) = "Percent Inc"
                If adrs.Fields("ValueCalOn").Value = 0 Then
                    tmpAmtOn(i) = "Item Price"
                ElseIf adrs.Fields("ValueCalOn").Value = 1 Then
                    tmpAmtOn(i) = "Item MRP"
                ElseIf adrs.Fields("ValueCalOn").Value = 2 Then
                    tmpAmtOn(i) = "Item ListPrice"
                End If
            ElseIf adrs.Fields("naturedisc").Value = 1 Then
                tmpField(i) = "Amount"
            ElseIf adrs.Fields("naturedisc").Value = 2 Then
                tmpField(i) = "Main Qty"
            ElseIf adrs.Fields("naturedisc").Value = 3 Then
                tmpField(i) = "Alt Qty"
            ElseIf adrs.Fields("naturedisc").Value = 4 Then
                tmpField(i) = "Sub Qty"
            End If
            ' Each fetched row takes the next slot, so the slots follow the row order.
            adrs.MoveNext()
            i = i + 1
        Loop
        adrs.Close() : adrs = Nothing
        ' Example: with lines of kind 1 then 0 and a value of 120, slot 0 is Amount, slot 1 is
        ' Percent, and the result is True; with a value of 80 every branch fails and the result
        ' stays False.
        If ((tmpField(0) = "Percent" Or tmpField(0) = "Percent Inc") And Val(txtNumberValue) > 100) Then
            ValidDiscountMarkup = True
        ElseIf ((tmpField(1) = "Percent" Or tmpField(1) = "Percent Inc") And Val(txtNumberValue) > 100) Then
            ValidDiscountMarkup = True
        ElseIf ((tmpField(2) = "Percent" Or tmpField(2) = "Percent Inc") And Val(txtNumberValue) > 100) Then
            ValidDiscountMarkup = True
        ElseIf ((tmpField(3) = "Percent" Or tmpField(3) = "Percent Inc") And Val(txtNumberValue) > 100) Then
            ValidDiscountMarkup = True
        ElseIf ((tmpField(4) = "Percent" Or tmpField(4) = "Percent Inc") And Val(txtNumberValue) > 100) Then
            ValidDiscountMarkup = True
        Else : Exit Function
        End If

    End Function
End Class
