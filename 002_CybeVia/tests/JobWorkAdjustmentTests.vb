Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The reference adjustment screens of the item lines (frmVchJobWorkAdjRef, frmVchItemAdjRef): their list of pending
' references and the search box over it.
Public Class JobWorkAdjustmentTests
    ' An issue reference (reference type 3) of a receipt lists what is still pending of it: the issue less what
    ' another voucher of another day has already taken against it.
    <Fact>
    Public Sub IssueReference_ListsItsPendingQuantity()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Adj Bolt", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = GlobalConstant.C_MS.MasterName2Code("Adj Bolt", 6, 0)
        Dim Row As String = "Insert into VchItemRef (vchcode, ItemCode, rectype, refcode, Refno, t1, Srno, ItemSrno, method, Dated, DueDate, MainQty, AltQty, SubQty) values (?, ?, 3, 98701, 'ISS-1', '', 1, 1, ?, ?, ?, ?, ?, ?)"
        GlobalConstant.KP_Query(Row, 1, 98701, Item, 1, New Date(2024, 4, 5), New Date(2024, 4, 30), 10, 10, 10)
        GlobalConstant.KP_Query(Row, 1, 98702, Item, 2, New Date(2024, 4, 12), New Date(2024, 4, 30), -4, -4, -4)
        Try
            Using F As New CybeVia.frmVchJobWorkAdjRef With {.Vchtype = 5, .RectypeID = 3, .Vchcode = 98799, .ItemMasterCode = Item, .Dated = New Date(2024, 4, 20)}
                F.Show()
                Assert.True(F.LoadMIRECRef(F.FinishGoodsList, Item))
                Assert.Equal({"ISS-1", "6.00"}, {F.FinishGoodsList.Items(0).Text, F.FinishGoodsList.Items(0).SubItems(2).Text})
                Assert.Equal(1, F.FinishGoodsList.Items.Count)
            End Using
        Finally
            TestCompany.Exec("Delete From VchItemRef Where refcode = 98701")
        End Try
    End Sub

    ' Backspace in the search box after a prefix that matches nothing searches again with the shortened prefix, which
    ' picks its reference.
    <Fact>
    Public Sub BackspaceInReferenceSearch_MatchesTheShortenedPrefix()
        Using F As New CybeVia.frmVchJobWorkAdjRef
            Assert.True(BackspacePicks(F, F.txtRefFinishGoods, F.FinishGoodsList))
        End Using
        Using F As New CybeVia.frmVchItemAdjRef
            Assert.True(BackspacePicks(F, F.txtRefFinishGoods, F.FinishGoodsList))
        End Using
    End Sub

    ' The list as the screen fills it (LoadMIRECRef) with two references; "ISX" typed (no reference starts so), then
    ' Backspace: whether "ISS-2" is picked.
    Private Function BackspacePicks(F As Form, Box As TextBox, List As ListView) As Boolean
        List.View = View.Details : List.Columns.Add("Ref No", 80)
        List.Items.Add("ORD-1") : List.Items.Add("ISS-2")
        Box.Text = "ISX" : Box.SelectionStart = 3
        F.GetType().GetMethod("txtRefFinishGoods_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Box, New KeyPressEventArgs(ChrW(8))})
        Return List.Items(1).Selected
    End Function

    ' An issue reference adjusted on voucher type 42 and saved twice keeps one working row, not one per save.
    <Fact>
    Public Sub Type42IssueAdjustment_SavedTwice_KeepsOneRow()
        TestCompany.Open()
        ' The calendar the program makes in its folder at start; the save looks each row's date up in it.
        Dim Cal As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds")
        If Not IO.File.Exists(Cal) Then
            IO.File.WriteAllBytes(Cal, New Byte() {})
            Dim C As New ADODB.Connection
            C.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cal)
            C.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
            C.Close()
        End If
        Using F As New CybeVia.frmVchItemAdjRef With {.FormID = "ADJ42", .Vchtype = 42, .RectypeAdjustID = 3, .RectypeID = 3, .ItemMasterCode = 5, .Dated = New Date(2024, 4, 10)}
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(0).Value = "ISS-1"
            F.KpGridW1.Grid.Rows(0).Cells(6).Value = "5.00"
            F.KpGridW1.Grid.Rows(0).Cells(9).Value = "10-04-2024"
            For Each Save In {1, 2}
                F.GetType().GetMethod("InsertGridMCChanges", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            Next
        End Using
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select count(*) as n from VchItemRef where FormID = 'ADJ42'")
        Assert.Equal(1, CInt(Rs.Fields("n").Value))
    End Sub
End Class
