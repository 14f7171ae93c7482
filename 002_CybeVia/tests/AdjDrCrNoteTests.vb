Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The GST details of a debit/credit note adjustment (frmAdjDrCrNote), on GALRAZO's shared test company.
Public Class AdjDrCrNoteTests

    Private Shared Sub Load(F As frmAdjDrCrNote)
        F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
    End Sub

    ' A saved note with five lines opens with all five in the grid.
    <Fact>
    Public Sub SavedNote_FiveLines_AllOpen()
        GALRAZO.Tests.TestCompany.Open()
        For n As Integer = 1 To 5
            GALRAZO.GlobalConstant.KP_Query("Insert into GSTSummary (VchCode, SrNo, RefNo, Dated, HSNCode, TaxAmt, TaxRate, IGSTAmt, CGSTAmt, SGSTAmt, CM1, CM3, IGSTPer, CGSTPer, SGSTPer) values (987654, ?, ?, ?, '1001', 100, 18, 18, 0, 0, '0', 1, 18, 0, 0)", 1, n, n, New Date(2024, 5, n))
        Next
        Try
            Using F As New frmAdjDrCrNote With {.tmpVchcode = 987654, .AccountCentral = True, .tmpGstNature = "Sale", .tmpvchdate = New Date(2024, 5, 1)}
                Load(F)
                Assert.Equal("5", CStr(F.KpGridW1.Grid.Rows(4).Cells(0).Value))
            End Using
        Finally
            GALRAZO.Tests.TestCompany.Exec("Delete From GSTSummary Where VchCode = 987654")
        End Try
    End Sub

    ' Two lines at the same rate share one summary line, which shows their summed amount and tax.
    <Fact>
    Public Sub TwoLinesAtOneRate_SummaryShowsTheirSum()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterStuctures.udtSelnoviaReceiptRef = {New GALRAZO.MasterStuctures.udtSelnoviaReceipt With {.RefNo = "S1", .SelnoviaAmt = 1000, .TaxRate = 18, .IGSTAmt = 180},
                                                         New GALRAZO.MasterStuctures.udtSelnoviaReceipt With {.RefNo = "S2", .SelnoviaAmt = 500, .TaxRate = 18, .IGSTAmt = 90},
                                                         New GALRAZO.MasterStuctures.udtSelnoviaReceipt}
        Using F As New frmAdjDrCrNote With {.AccountCentral = True, .tmpGstNature = "Sale", .tmpvchdate = New Date(2024, 5, 1)}
            F.Show()
            F.GetType().GetMethod("txttaxPer_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txttaxPer, New KeyEventArgs(Keys.Right)})
            Assert.Equal({1500.0, 270.0}, {CDbl(F.TAmt1.Text), CDbl(F.IGST1.Text)})
        End Using
    End Sub
End Class
