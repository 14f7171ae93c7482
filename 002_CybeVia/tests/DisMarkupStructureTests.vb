Imports System.Reflection
Imports GALRAZO.Tests
Imports Xunit

' Master > Additional > Discount Structure, on GALRAZO's shared test company.
Public Class DisMarkupStructureTests
    ' The structure form for discounts, opened for Add (Code 0) or Modify of Code, by a user with the rights to both.
    Private Shared Function StructureForm(ByVal Code As Long) As CybeVia.frmDisMarkupStructure
        CybeVia.ConfUserControl.MasterDetails.DiscountStructure_Add = True : CybeVia.ConfUserControl.MasterDetails.DiscountStructure_Modify = True
        Dim F As New CybeVia.frmDisMarkupStructure With {.MarkupDiscountType = "Discount", .ModMasterCode = Code}
        FormKeys.Show(F)
        Return F
    End Function

    ' A structure saved with two lines (Enter on its last cell first) is stored with those two, and Modify shows them.
    <Fact>
    Public Sub TwoLineStructure_Saved_ModifyShowsItsTwoLines()
        TestCompany.Open()
        Dim Lines As String()() = {New String() {"Discount 1", "Percentage", "Item Price", "N", "", "Y"}, New String() {"Cash Disc", "Absolute Amt", "", "N", "", "N"}}
        Dim F As CybeVia.frmDisMarkupStructure = StructureForm(0)
        F.txtName.TextBox1.Text = "Trade Two Lines" : F.txtMaxNo.TextBox1.Text = "2"
        For r As Integer = 0 To 1
            For c As Integer = 0 To 5
                F.KpGridW1.Grid.Rows(r).Cells(c).Value = Lines(r)(c)
            Next
        Next
        ' Enter on the last cell of the last row stays within the form.
        F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(1).Cells(5)
        GetType(CybeVia.frmDisMarkupStructure).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Enter)})
        GetType(CybeVia.frmDisMarkupStructure).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
        ' The space and backspace the list cells send on are handled here, not by the next test's form.
        FormKeys.WaitFor(Function() True, "the keys the list cells sent on")
        CybeVia.CompInfo.refreshTest = False : F.Close() : F.Dispose()   ' as Esc quits the emptied form
        Dim Code As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'Trade Two Lines'").Fields("Code").Value)
        Assert.Equal(2, CInt(TestCompany.Rows("Select count(*) as n from DisStructure where mastercode = " & Code).Fields("n").Value))
        F = StructureForm(Code)
        Assert.Equal(Lines, F.KpGridW1.Grid.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Select(Function(r) r.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray()).ToArray())
        F.Close() : F.Dispose()
    End Sub

    ' Enter on an empty list cell (row 2's Account Posting) opens its list there for a choice instead of moving on.
    <Fact>
    Public Sub EnterOnEmptyListCell_OpensItsListThere()
        TestCompany.Open()
        Dim F As CybeVia.frmDisMarkupStructure = StructureForm(0)
        F.txtName.TextBox1.Text = "Trade Enter Lists" : F.txtMaxNo.TextBox1.Text = "2"
        F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(1).Cells(3)
        GetType(CybeVia.frmDisMarkupStructure).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Enter)})
        Assert.True(F.ListYesNo.Visible)
        Assert.Equal(3, F.KpGridW1.Grid.CurrentCell.ColumnIndex)
        FormKeys.WaitFor(Function() True, "the keys the list cell sent on")
        CybeVia.CompInfo.refreshTest = False : F.Close() : F.Dispose()
    End Sub
End Class
