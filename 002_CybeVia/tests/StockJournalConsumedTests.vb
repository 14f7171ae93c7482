Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Stock Journal > Add: a consumed line whose price comes from its item (420) gets its amount from the quantity typed
' (Enter on Qty); its working row holds that amount before tax, as Enter on Net Amt leaves it, so the line saves it.
Public Class StockJournalConsumedTests
    <Fact>
    Public Sub QtyTypedOnAPricedConsumedLine_KeepsItsAmountInItsWorkingRow()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Jrnl Kettle", .MCName = 201, .MainSalePrice = "420", .MainPurPrice = 420}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_ItmName"))
                F.ListMastersConsumed.TextBox1.Text = "Jrnl Kettle"
                F.GetType().GetMethod("ListMastersConsumed_ItemToRow", Flags).Invoke(F, Nothing)
                F.KpGridConsumed.Grid.CurrentCell = F.KpGridConsumed.Grid.Rows(0).Cells(Tag("GrdTag_Qty"))
                F.txtNumberConsumed.TextBox1.Text = "1"
                F.GetType().GetMethod("txtNumberConsumed_Text_KeyDown", Flags).Invoke(F, {F.txtNumberConsumed, New KeyEventArgs(Keys.Enter)})
                Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select NetAmt, AmtBeforeTax from Tran2 where FormID = '" & CStr(F.GetType().GetField("FormID", Flags).GetValue(F)) & "' and SrNo = 1000", 2)
                Assert.Equal({420.0, 420.0}, {CDbl(Line.Fields("NetAmt").Value), CDbl(Line.Fields("AmtBeforeTax").Value)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
