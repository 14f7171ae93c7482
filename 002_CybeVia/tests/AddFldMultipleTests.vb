Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The multi-line additional field dialog (frmAddFldMultiple) of an item line, as the voucher opens it.
Public Class AddFldMultipleTests

    ' The line's two saved rows come into the dialog, and opening it leaves the saved rows as they were.
    <Fact>
    Public Sub Open_TwoSavedRows_LeavesTheSavedRowsAsTheyWere()
        GALRAZO.Tests.TestCompany.Open()
        MasterStuctures.udtAddFieldMultiple_Details(7).Info = {New InventryVoucherUDT.udtAddFieldMultiInfo With {.AddfldNumber1 = 5},
                                                               New InventryVoucherUDT.udtAddFieldMultiInfo With {.AddfldNumber1 = 3}}
        Try
            Using F As New frmAddFldMultiple With {.tmpItemGridSrno = 7}
                F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Assert.Equal(3.0, CDbl(F.KpGridW1.Grid.Rows(1).Cells(0).Value))
            End Using
            Assert.Equal(2, MasterStuctures.udtAddFieldMultiple_Details(7).Info.Length)
        Finally
            MasterStuctures.udtAddFieldMultiple_Details(7).Info = Nothing
        End Try
    End Sub

    ' With the formula L1*2 and the operator +, rows of 5 and 3 give the result 10 + 6 = 16.
    <Fact>
    Public Sub Formula_TwoRows_ResultIsTheirTotal()
        GALRAZO.Tests.TestCompany.Open()
        Using F As New frmAddFldMultiple With {.tmpNotReure = True}
            F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
            With F.VchSer.udtMasterConfigAddFld
                .NoofAddFld = "1" : .FormulaString = "L1*2" : .DefOperatorValue = "+" : .SpcFormula = True : .FormulaStringThrough = ""
                .AFields = {New ConfigurationInfo.udtMConfigAddFldRowSet With {.PickItemInfo = True}}
            End With
            F.KpGridW1.Grid.Rows(0).Cells(0).Value = "5"
            F.KpGridW1.Grid.Rows(1).Cells(0).Value = "3"
            F.GetType().GetMethod("ReCalculate", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Nothing)
            Assert.Equal(16.0, CDbl(F.lblCopyTo.Text))
        End Using
    End Sub
End Class
