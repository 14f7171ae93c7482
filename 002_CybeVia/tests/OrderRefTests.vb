Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' An order's references entered by hand (the Order References dialog, frmVchItemRef): a new reference's Row No. is one
' of the voucher's own lines of the item, numbered from 1.
Public Class OrderRefTests
    <Fact>
    Public Sub NewReferenceRowNo_OffersTheVouchersLinesOfTheItem()
        TestCompany.Open()
        ' The order's working lines: the item on its first and third line, another item on its second.
        For Each L As Object() In New Object()() {New Object() {0, 9101}, New Object() {1, 9102}, New Object() {2, 9101}}
            GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, MainQty) values ('ORTSO', ?, ?, 5)", 2, L(0), L(1))
        Next
        Dim F As New CybeVia.frmVchItemRef With {.FormID = "ORTSO"}
        Dim Rows As New ListBox()
        Try
            Assert.True(CBool(GetType(CybeVia.frmVchItemRef).GetMethod("LoadMIRECRef", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {Rows, 9101L})))
            Assert.Equal(New String() {"1", "3"}, Rows.Items.Cast(Of String)().ToArray())
        Finally
            F.Dispose()
            GlobalConstant.KP_Query("Delete from Tran2 where FormID = 'ORTSO'", 2)
        End Try
    End Sub

    ' An order's open reference settings (frmOpenOrderOpenQuote) opened for the first time and Ok'd as they come are kept.
    <Fact>
    Public Sub OpenRefSettings_FirstOkAsShown_KeepsTheRow()
        TestCompany.Open()
        GlobalConstant.KP_Query("Delete from VchOpenRefSetting where FormID = 'OORSO'", 2)
        Try
            Using F As New CybeVia.frmOpenOrderOpenQuote With {.FormID = "OORSO", .tmpVchtype = 12}
                F.Show()
                GetType(CybeVia.frmOpenOrderOpenQuote).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            End Using
            Assert.Equal(1, CInt(GlobalConstant.KP_Query("Select count(*) from VchOpenRefSetting where FormID = 'OORSO'", 2).Fields(0).Value))
        Finally
            GlobalConstant.KP_Query("Delete from VchOpenRefSetting where FormID = 'OORSO'", 2)
        End Try
    End Sub

    ' A job work in reference (record type 12) is saved under the configured default job work item, and the
    ' saved row carries what its grid row holds.
    <Fact>
    Public Sub JobWorkInReference_Save_KeepsTheRowsValues()
        TestCompany.Open()
        Dim Saved As Double = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem
        GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem = 9299
        Dim F As New CybeVia.frmVchItemRef With {.FormID = "ORTJW", .RecTypeID = 12, .ItemMasterCode = 9201, .tmpMethod = 1, .Dated = New Date(2026, 4, 1)}
        Try
            F.KpGridW1.Grid.ColumnCount = 24
            F.KpGridW1.Grid.RowCount = 2
            F.KpGridW1.Grid.Rows(0).Cells(0).Value = "JW/1"
            F.KpGridW1.Grid.Rows(0).Cells(9).Value = "5"
            GetType(CybeVia.frmVchItemRef).GetMethod("InsertGridMCChanges", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select RefNo, ItemCode, MainQty from VchItemRef where FormID = 'ORTJW'", 2)
            Assert.Equal("JW/1", CStr(Rs.Fields("RefNo").Value & ""))
            Assert.Equal(9299.0, CDbl(Rs.Fields("ItemCode").Value))
            Assert.Equal(5.0, CDbl(Rs.Fields("MainQty").Value))
        Finally
            F.Dispose()
            GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem = Saved
            GlobalConstant.KP_Query("Delete from VchItemRef where FormID = 'ORTJW'", 2)
        End Try
    End Sub

    ' A quantity entered on the second reference line is kept for that line, beside the first line's.
    <Fact>
    Public Sub SecondReferenceLine_QuantityEntered_IsKept()
        TestCompany.Open()
        Dim F As New CybeVia.frmVchItemRef With {.FormID = "ORTUR", .RecTypeID = 4, .Vchtype = 12, .ItemMasterCode = 9202, .tmpMethod = 1, .Dated = New Date(2026, 4, 1)}
        Try
            F.KpGridW1.Grid.ColumnCount = 24
            F.KpGridW1.Grid.RowCount = 3
            For R As Integer = 0 To 1
                F.KpGridW1.Grid.Rows(R).Cells(0).Value = "SO/" & (R + 1)
                F.KpGridW1.Grid.Rows(R).Cells(9).Value = CStr(R + 2)
                F.KpGridW1.Grid.Rows(R).Cells(12).Value = "2026-04-01"
                GetType(CybeVia.frmVchItemRef).GetMethod("UpdateRowSetting", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {R})
            Next
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select RefNo, MainQty from VchItemRef where FormID = 'ORTUR' and SrNo = 1", 2)
            Assert.False(Rs.EOF)
            Assert.Equal("SO/2", CStr(Rs.Fields("RefNo").Value & ""))
            Assert.Equal(3.0, CDbl(Rs.Fields("MainQty").Value))
        Finally
            F.Dispose()
            GlobalConstant.KP_Query("Delete from VchItemRef where FormID = 'ORTUR'", 2)
        End Try
    End Sub
End Class
