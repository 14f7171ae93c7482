Imports System.Windows.Forms
Imports GALRAZO.Tests
Imports Xunit

' A new company's sale grid (its GridSetting rows as gridcon places them) keeps the Alias and Item Master Alias
' columns apart from the form's own Bill quantity columns, which gridcon renames and hides after the rows.
Public Class AliasGridColumnTests
    <Fact>
    Public Sub SaleGrid_KeepsTheAliasColumnsOffTheBillQuantityColumns()
        TestCompany.Open()
        Using F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258}
            F.Show()
            Dim Tags As List(Of String) = F.KpGridW1.Grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(C) CStr(C.Tag)).ToList()
            Assert.Equal({1, 86, 90, 91}, {Tags.IndexOf("GrdTag_Alias"), Tags.IndexOf("GrdTag_ItemMasterAlias"), Tags.IndexOf("GrdTag_BillMainQty"), Tags.IndexOf("GrdTag_BillFreeMU")})
        End Using
    End Sub
End Class
