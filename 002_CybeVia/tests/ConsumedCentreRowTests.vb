' Checks that picking a material centre on one consumed line of a two-line voucher changes only
' that line. The test fills both lines through the form's private item-list Enter handler and
' snapshots the second line. It then picks the centre on the first line through the private
' centre-list Enter handler. Column indexes, handlers and the voucher data field are reached by
' reflection, and a timer closes modal boxes so the form's calls return.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Stock Journal > Add, two consumed lines picked from the item list: a material centre then picked (Enter in its list)
' on the first line goes to the first line, and the second line is left as it was.
Public Class ConsumedCentreRowTests
    <Fact>
    Public Sub CentrePickedOnAnEarlierConsumedLine_GoesToThatLine()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "CCR Sand", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "CCR Lime", .MCName = 201}, Nothing, Nothing)
        ' The centre is created only when no MasterType 11 row has that name, so repeated runs on
        ' the same company reuse one centre; the next line reads its code for the assert.
        If TestCompany.Rows("Select Code from Master1 where MasterType = 11 and Name = 'CCR Yard'").EOF Then MasterConfig.SetMCMaster(New MasterConfig.udtMasterMC With {.Name = "CCR Yard", .PrintName = "CCR Yard", .AliasName = ""})
        Dim Yard As Long = CLng(TestCompany.Rows("Select Code from Master1 where MasterType = 11 and Name = 'CCR Yard'").Fields("Code").Value)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 8, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 8)}
        Using T As New Timer With {.Interval = 200}
            ' A modal box runs its own message loop, where this timer still ticks, so closing it
            ' lets Show and the invoked handlers return instead of waiting for a click.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' Reads a private GrdTag_ field of the form as the grid column index it holds.
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Grid As DataGridView = F.KpGridConsumed.Grid
                For Each Line In {0, 1}
                    Grid.CurrentCell = Grid.Rows(Line).Cells(Tag("GrdTag_ItmName"))
                    F.ListMastersConsumed.LBI.ListBox1.Items.Add(If(Line = 0, "CCR Sand", "CCR Lime"))
                    F.ListMastersConsumed.LBI.ListBox1.SelectedIndex = 0
                    F.GetType().GetMethod("ListMasterConsumed_Text_KeyDown", Flags).Invoke(F, {F.ListMastersConsumed, New KeyEventArgs(Keys.Enter)})
                Next
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Second = Function() CStr(Grid.Rows(1).Cells(Tag("GrdTag_MC")).Value) & "|" & CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails).GridInfoConsumed(1).MatCentCode
                Dim Own As String = Second()
                ' The grid refuses a cell in a hidden column as its current cell, so the centre
                ' column is shown before the cell is set.
                Grid.Columns(Tag("GrdTag_MC")).Visible = True
                Grid.CurrentCell = Grid.Rows(0).Cells(Tag("GrdTag_MC"))
                F.ListMCConsumed.ListBox1.Items.Add("CCR Yard")
                F.ListMCConsumed.ListBox1.SelectedIndex = F.ListMCConsumed.ListBox1.Items.Count - 1
                F.GetType().GetMethod("ListMCConsumed_Text_KeyDown", Flags).Invoke(F, {F.ListMCConsumed, New KeyEventArgs(Keys.Enter)})
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                Assert.Equal({"CCR Yard", CStr(Yard), Own}, {CStr(Grid.Rows(0).Cells(Tag("GrdTag_MC")).Value), CStr(Vch.GridInfoConsumed(0).MatCentCode), Second()})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
