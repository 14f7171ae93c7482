Imports GALRAZO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The finished goods' parameter split (frmFGParameterDetails) as Track Finish Goods opens it, on GALRAZO's shared test
' company: one free-text parameter, the same unit throughout.
Public Class FGParameterDetailsTests
    Private Shared Sub Run(ByVal F As Object, ByVal Name As String, ByVal ParamArray Args() As Object)
        F.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Sub

    ' A saved split of two rows, reopened: Enter on the first row's last cell goes to the second row, by the
    ' grid's Enter as well as by the number box's.
    <Fact>
    Public Sub SavedTwoRows_EnterOnTheFirstRowsLastCell_GoesToTheSecond()
        GALRAZO.Tests.TestCompany.Open()
        GlobalConstant.KP_Query("Insert into ParameterConfig (ItemGrpCode, numberofparameter, P1, v1, v6) values (-1, 1, ?, 10, 0)", 1, "Size")
        GlobalConstant.KP_Query("Delete from FGParameterDetails where FormID = 'FGT'", 2)
        For Each R As Object() In {New Object() {1, "S", 2.0}, New Object() {2, "M", 3.0}}
            GlobalConstant.KP_Query("Insert into FGParameterDetails (FormID, vchcode, vchtype, ItemCode, itemsrno, srno, MainQty, AltQty, SubQty, mrp, SalePrice1, SalePrice2, SalePrice3, Para1, Para2, Para3, Para4, Para5, TrackingID, LotNo, Supplier, AutoNo) values ('FGT', 0, 0, 0, 1, ?, ?, 0, 0, 0, 0, 0, 0, ?, '', '', '', '', '', '', '', 0)", 2, R(0), R(2), R(1))
        Next
        Try
            Using F As New CybeVia.frmFGParameterDetails With {.FormID = "FGT", .ItemGridSrno = 1, .MainQty = 5, .MainUnit = "Pcs", .AltUnit = "Pcs", .SubUnit = "Pcs",
                                                             .tmpAltContype = "0", .tmpSubContype = "0", .tmpConFAU = 1, .tmpConFSU = 1}
                FormKeys.Show(F)
                Dim G As DataGridView = F.KpGridW1.Grid
                Assert.Equal(2, G.RowCount)
                Dim Last As Integer = G.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Max(Function(c) c.Index)
                G.CurrentCell = G.Rows(0).Cells(Last)
                Run(F, "KpGridW1_RowColEnter", F.KpGridW1, New KeyEventArgs(Keys.Enter))
                Assert.Equal(1, G.CurrentRow.Index)
                G.CurrentCell = G.Rows(0).Cells(Last)
                F.txtNumber.TextBox1.Text = "2"
                Run(F, "txtNumber_Text_KeyDown", F.txtNumber, New KeyEventArgs(Keys.Enter))
                Assert.Equal(1, G.CurrentRow.Index)
                F.Hide()
            End Using
        Finally
            GlobalConstant.KP_Query("Delete from ParameterConfig where ItemGrpCode = -1", 1)
        End Try
    End Sub
End Class
