Imports GALRAZO.Tests
Imports Xunit

' The multiple price list settings (frmConfigMultiPrice): the price line count sizes the list of price names.
Public Class MultiPriceTests

    ' A negative count is taken as 0 and leaves no price lines (the grid was given the negative row count and threw).
    <Fact>
    Public Sub NegativePriceLineCount_LeavesNoLines()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigMultiPrice With {.ApplySalePriceList = True}
            F.Show()
            F.txtNoPriceLines.TextBox1.Text = "-3"
            Assert.Equal({"0", "0"}, {F.txtNoPriceLines.TextBox1.Text, CStr(F.KpGridW1.Grid.RowCount)})
        End Using
    End Sub

    ' Date Wise Pricing, Batch Wise tab: a batch price saved again with its compound discount and markup changed keeps the
    ' new discount and markup, as a first save stores them.
    <Fact>
    Public Sub BatchPriceSavedAgain_KeepsTheChangedDiscountAndMarkup()
        TestCompany.Open()
        GALRAZO.MasterConfig.SetItemMaster(New GALRAZO.NewMasterService.udtMasterItem With {.Name = "DWP Batch Item", .MCName = 201, .MainUnit = 1149}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'DWP Batch Item'").Fields("Code").Value)
        Using F As New CybeVia.frmPriceList, T As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                           Open.GetType().GetMethod("cmdOk_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       ElseIf Open.Modal Then
                                           Open.Close()
                                       End If
                                   Next
                               End Sub
            F.Show() : Windows.Forms.Application.DoEvents()
            T.Start()
            For Each Value As String In {"5", "7"}
                ' The batch grid's columns: name, batch, MRP, three sale prices, discount, markup, item code, item group.
                F.GridBatch.Grid.RowCount = 1
                Dim Cells As Object() = {"DWP Batch Item", "DB1", "100.00", "90.00", "80.00", "70.00", Value, Value, Item, GALRAZO.GlobalConstant.C_MS.MasterCode2ParGrpCode(Item)}
                For c As Integer = 0 To Cells.Length - 1
                    F.GridBatch.Grid.Rows(0).Cells(c).Value = Cells(c)
                Next
                F.GetType().GetMethod("cmdSaveTab3_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Next
        End Using
        ' The prices are kept in the company's own database (query type 0), as the form reads them.
        Dim Rs As ADODB.Recordset = GALRAZO.GlobalConstant.C_EQ.RunSqlQueryReturn("Select CompDiscount, CompMarkup from DateWisePriceStracture where Type = 3 and ItemCode = " & Item & " and Parameter1 = 'DB1'", 0)
        Assert.Equal({"1", "7", "7"}, {CStr(Rs.RecordCount), CStr(Rs.Fields("CompDiscount").Value), CStr(Rs.Fields("CompMarkup").Value)})
    End Sub
End Class
