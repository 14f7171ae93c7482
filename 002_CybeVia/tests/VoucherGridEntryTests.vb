Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The voucher's grids as a user works them: Apply Tax (F4) on the bill sundry grid, and a parameter combination picked
' from the parameter stock list of a sale line.
Public Class VoucherGridEntryTests
    ' Sales > Add on a Single Tax Voucher Wise local type (CGST 6, SGST 6, cess 1) with cess on, Apply Tax (F4): the bill
    ' sundry grid keeps the cess row after the CGST and SGST rows.
    <Fact>
    Public Sub LocalVchWiseTypeWithCess_TaxRowsKeepTheCessRow()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Conf As ConfigurationInfo.udtGSTInfoConfiguration = GlobalConstant.ConfGSTVij
        GlobalConstant.ConfGSTVij.EnableCess = True
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0, .Region = 0, .CGST = "6", .SGST = "6", .Cess = "1"})
                F.cmdTaxF4.Visible = True
                F.KpGridW2.Height = 120
                F.GetType().GetMethod("CallCmdTaxF4click", Flags).Invoke(F, Nothing)
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Rows = F.KpGridW2.Grid.Rows
                Assert.Equal({"CGST", "SGST", "Cess on GST", "1.00"}, {Rows(0).Cells(Tag("GrdTag_BSName")).Value, Rows(1).Cells(Tag("GrdTag_BSName")).Value, Rows(2).Cells(Tag("GrdTag_BSName")).Value, Rows(2).Cells(Tag("GrdTag_BSAtRate")).Value}.Select(Function(V) CStr(V)))
            Finally
                GlobalConstant.ConfGSTVij = Conf : F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A combination picked for a sale line that no parameter stock row holds, or whose rows are all sold out, is refused
    ' (the list opens again) rather than stopping the entry with an error.
    <Fact>
    Public Sub ParameterComboWithoutStock_IsRefused()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GlobalConstant.KP_Query("Insert into ItemParameterDetails (ItemCode, Para1, Para2, Para3, Para4, Para5, BCN, MainQty, AltQty, SubQty) values (0, 'Sold', '', '', '', '', '', 0, 0, 0)", 1)
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
            F.KpGridW1.Grid.Rows(0).Cells(Tag("GrdTag_Qty")).Value = "0"
            For Each P In {"Nowhere", "Sold"}
                Assert.False(CBool(F.GetType().GetMethod("SetParameterInfo", Flags).Invoke(F, {0, P, "", "", "", "", -1L, ""})))
            Next
        Finally
            F.Close() : F.Dispose()
            GlobalConstant.KP_Query("Delete from ItemParameterDetails where Para1 = 'Sold'", 1)
        End Try
    End Sub
End Class
