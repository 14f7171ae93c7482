' Fills a voucher grid row's five markup and five discount account cells from the accounts set up
' for a structure, and checks whether a number entered against a discount or markup structure is
' above 100 while that structure has a percentage step. SettingMarkupAccounts and
' SettingDiscountAccounts follow the same steps. They fetch the structure's account list through
' GlobalConstant.C_MS and copy entries 1 to 5 into the row. Any cell still reading 0 then gets the
' goods account of the sale type chosen by STypes.MasterCode and the row's IGST tax category.
' ValidDiscountMarkup reads the structure's steps straight from the disstructure table. All three
' read and write KpGridW1's current row, so a row must be selected before any of them is called.
Imports GALRAZO.MasterConfig
Imports GALRAZO

Imports GALRAZO.MasterService




Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes markup account names into the GrdTag_MarkupAccountName1 to 5 columns of the grid's
    ''' current row; masterCode picks the structure whose accounts are fetched.
    ''' </summary>
    Private Sub SettingMarkupAccounts(ByRef masterCode As Long, ByVal Rowindex As Integer)


        Dim RetAct As New GALRAZO.MasterService.udtDiscountMarkupAccounts

        ' The accounts come back in AccountHeadPost; when that is not an array, the row is left
        ' unchanged.
        RetAct = GlobalConstant.C_MS.GetAllDiscountMarkupAccounts(masterCode)
        If IsArray(RetAct.AccountHeadPost) = True Then
            Dim tmp As udtMasterSalePurchaseType

            ' Counting starts at 1, so entry 0 is never copied; entry n goes to column n, and
            ' entries past 5 are looped over but not written anywhere.
            For lp = 1 To UBound(RetAct.AccountHeadPost)
                If lp = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 4 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 5 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value = RetAct.AccountHeadPost(lp)
                End If
                ' The fallback depends only on STypes.MasterCode and the row's IGST tax category,
                ' so it is the same on every pass; CDbl raises an error if that cell holds
                ' non-numeric text.
                tmp = GlobalConstant.C_MConfig.LoadSaleTypeItmVchMaster(STypes.MasterCode, CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value))

                ' This runs inside the loop, so on the first pass columns 2 to 5 may already take
                ' GoodsAcc and later passes overwrite them with listed accounts. For example, a
                ' list with UBound 2 leaves columns 3 to 5 holding GoodsAcc. With UBound 0 the
                ' loop never runs and no fallback is applied. Val also gives 0 for text not
                ' starting with a digit, so such a cell is replaced too.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName1).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName2).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName3).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName4).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkupAccountName5).Value = tmp.GoodsAcc


            Next

        End If

    End Sub

    ''' <summary>
    ''' Same steps as SettingMarkupAccounts, writing to the GrdTag_DiscountAccountName1 to 5 columns
    ''' instead.
    ''' </summary>
    Private Sub SettingDiscountAccounts(ByRef masterCode As Long, ByVal Rowindex As Integer)

        Dim RetAct As New GALRAZO.MasterService.udtDiscountMarkupAccounts

        RetAct = GlobalConstant.C_MS.GetAllDiscountMarkupAccounts(masterCode)

        If IsArray(RetAct.AccountHeadPost) = True Then
            Dim tmp As udtMasterSalePurchaseType

            ' As in the markup version, entry 0 is skipped and only entries 1 to 5 reach the row.
            For lp = 1 To UBound(RetAct.AccountHeadPost)
                If lp = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 4 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value = RetAct.AccountHeadPost(lp)
                ElseIf lp = 5 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value = RetAct.AccountHeadPost(lp)
                End If

                tmp = GlobalConstant.C_MConfig.LoadSaleTypeItmVchMaster(STypes.MasterCode, CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value))


                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName1).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName2).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName3).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName4).Value = tmp.GoodsAcc
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DiscountAccountName5).Value = tmp.GoodsAcc

            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns True when txtNumberValue is above 100 and any of the first five steps of the
    ''' structure is Percent or Percent Inc; otherwise it returns False. For example, steps Amount
    ''' then Percent with a value of 120 give True. A value of 100, or a structure made only of
    ''' Amount steps, gives False. tmpDiscount True reads the row's discount structure and False its
    ''' markup structure.
    ''' </summary>
    Private Function ValidDiscountMarkup(ByRef txtNumberValue As Double, Optional ByVal tmpDiscount As Boolean = True) As Boolean

        ValidDiscountMarkup = False

        Dim tmpDisc(4) As String
        Dim tmpValueOn(4) As String
        Dim idx As Integer
        Dim rst As ADODB.Recordset
        Dim sSql As String

        idx = 0

        ' The structure code comes from the current row; Val turns a blank cell into 0, and that
        ' number is placed into the SQL text.
        If tmpDiscount = True Then
            sSql = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value) & "  order by srno"
        Else
            sSql = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value) & "  order by srno"

        End If

        rst = New ADODB.Recordset
        ' The new Recordset is replaced by the one that RunSqlQueryReturn returns.
        rst = GlobalConstant.C_EQ.RunSqlQueryReturn(sSql, 1)

        ' Rows arrive in srno order, so idx is the step's position; the arrays have slots 0 to 4,
        ' one for each step.
        While rst.EOF = False

            ' naturedisc maps as follows: 0 is Percent, 5 Percent Inc, 1 Amount, 2 Main Qty, 3 Alt
            ' Qty and 4 Sub Qty. Any other code leaves the slot Nothing. For the two percent
            ' kinds, ValueCalOn 0, 1 or 2 records Item Price, Item MRP or Item ListPrice.
            If rst.Fields("naturedisc").Value = 0 Then
                tmpDisc(idx) = "Percent"
                If rst.Fields("ValueCalOn").Value = 0 Then
                    tmpValueOn(idx) = "Item Price"
                ElseIf rst.Fields("ValueCalOn").Value = 1 Then
                    tmpValueOn(idx) = "Item MRP"

                ElseIf rst.Fields("ValueCalOn").Value = 2 Then
                    tmpValueOn(idx) = "Item ListPrice"
                End If
            ElseIf rst.Fields("naturedisc").Value = 5 Then
                tmpDisc(idx) = "Percent Inc"
                If rst.Fields("ValueCalOn").Value = 0 Then
                    tmpValueOn(idx) = "Item Price"
                ElseIf rst.Fields("ValueCalOn").Value = 1 Then
                    tmpValueOn(idx) = "Item MRP"

                ElseIf rst.Fields("ValueCalOn").Value = 2 Then
                    tmpValueOn(idx) = "Item ListPrice"
                End If
            ElseIf rst.Fields("naturedisc").Value = 1 Then
                tmpDisc(idx) = "Amount"
            ElseIf rst.Fields("naturedisc").Value = 2 Then
                tmpDisc(idx) = "Main Qty"
            ElseIf rst.Fields("naturedisc").Value = 3 Then
                tmpDisc(idx) = "Alt Qty"
            ElseIf rst.Fields("naturedisc").Value = 4 Then
                tmpDisc(idx) = "Sub Qty"
            End If

            rst.MoveNext()
            idx = idx + 1
        End While
        ' The recordset is closed before the result is decided; the check below reads only tmpDisc
        ' and txtNumberValue.
        rst.Close()

        rst = Nothing


        ' A slot left Nothing matches neither label, so a structure with fewer than five steps
        ' never triggers on its empty slots.
        If (tmpDisc(0) = "Percent" Or tmpDisc(0) = "Percent Inc") And Val(txtNumberValue) > 100 Then

            ValidDiscountMarkup = True
        ElseIf (tmpDisc(1) = "Percent" Or tmpDisc(1) = "Percent Inc") And Val(txtNumberValue) > 100 Then

            ValidDiscountMarkup = True
        ElseIf (tmpDisc(2) = "Percent" Or tmpDisc(2) = "Percent Inc") And Val(txtNumberValue) > 100 Then

            ValidDiscountMarkup = True
        ElseIf (tmpDisc(3) = "Percent" Or tmpDisc(3) = "Percent Inc") And Val(txtNumberValue) > 100 Then

            ValidDiscountMarkup = True
        ElseIf (tmpDisc(4) = "Percent" Or tmpDisc(4) = "Percent Inc") And Val(txtNumberValue) > 100 Then

            ValidDiscountMarkup = True

        Else
            ' Reached when no step is a percent kind or the value is 100 or less, including when
            ' the query returned no rows.
            ValidDiscountMarkup = False
        End If

    End Function

End Class
