Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The packing list's pending-items picker offers of a delivery note line only what the saved packing lists against the
' delivery note do not already pack.
Public Class PackingListPendingTests
    <Fact>
    Public Sub PendingItems_LeaveOutWhatSavedPackingListsPack()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLP Carton", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLP Widget", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLP Carton", 6), Widget As Long = GlobalConstant.C_MS.MasterName2Code("PLP Widget", 6)
        Dim Dn As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 12), .Vchno = "PLP1", .MatCent = 201}
        Dn.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Dn.GridInfo(0).ItemCode = Widget : Dn.GridInfo(0).MainQty = 20 : Dn.GridInfo(0).SrNo = 1
        Dim DnCode As Long = New InventryVoucherUDT().SaveInvVoucher(Dn, 11, Nothing, 0, "PLPDN", Date.MinValue, False, False)
        Dim Pl As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 12), .Vchno = "PLP2", .MatCent = 201, .ExternalVchCode = DnCode}
        Pl.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Pl.GridInfo(0).ItemCode = Carton : Pl.GridInfo(0).SrNo = 1
        Pl.GridInfo(0).udtPackListRef = New Object() {New InventryVoucherUDT.udtVchPackListInvBodyDetails With {.SrNo = 1, .BillMainQty = 1, .ItemCode = Widget, .MainQty = 15, .DisAmt1 = 1}, Nothing}
        Call New InventryVoucherUDT().SaveInvVoucher(Pl, 35, Nothing, 0, "PLPSAVE", Date.MinValue, False, False)
        Using F As New CybeVia.FrmPendPackList With {.Vchcode = DnCode, .Vchtype = 35, .FormID = "PLPNEW", .ItemGridSrno = 1}
            F.GetType().GetMethod("loadPendingItemData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.ParameterList, DnCode, "-99999,-99999", "-99999,-99999", 1L, 1L, "PLPNEW"})
            Assert.Equal(1, F.ParameterList.Items.Count)
            Assert.Equal(5.0, Val(Split(F.ParameterList.Items(0).Tag & "", ";")(1)))
        End Using
    End Sub

    ' Insert Row on the second line of a packing line's picker moves the working row below it down one place and keeps the
    ' first line where it is, so each working row stays at its grid line.
    <Fact>
    Public Sub InsertRow_MovesOnlyTheWorkingRowsBelowItDown()
        TestCompany.Open()
        GlobalConstant.KP_Query("Delete from tran2Pack where FormID = ?", 2, "PLPINS")
        For Each Sr As Integer In {1, 2}
            GlobalConstant.KP_Query("Insert into tran2Pack (FormID, ItemGridSrno, SrNo, ItemCode, MainQty) values (?, 1, ?, ?, 1)", 2, "PLPINS", Sr, 900 + Sr)
        Next
        Using F As New CybeVia.FrmPendPackList With {.FormID = "PLPINS", .ItemGridSrno = 1}
            ' The grid as the form's load lays it out, then the row-header menu's Insert Row on the second line.
            Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            F.KpGridW1.Grid.ColumnCount = CInt(GetType(CybeVia.FrmPendPackList).GetField("GrdTag_ColumIndex", Flags).GetValue(F))
            F.KpGridW1.Grid.RowCount = 999
            GetType(CybeVia.KPGridW).GetField("GRow", Flags).SetValue(F.KpGridW1, 1)
            Dim Item As New ToolStripMenuItem("Insert Row") With {.Tag = "Insert Row"}
            GetType(CybeVia.KPGridW).GetMethod("ContextMenuStrip1_ItemClicked1", Flags).Invoke(F.KpGridW1, {F.KpGridW1.ContextMenuStrip1, New ToolStripItemClickedEventArgs(Item)})
        End Using
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ItemCode, SrNo From tran2Pack where FormID = ? order by ItemCode", 2, "PLPINS")
        Dim Got As New List(Of String)
        Do Until Rs.EOF
            Got.Add(Rs.Fields("ItemCode").Value & "/" & Rs.Fields("SrNo").Value)
            Rs.MoveNext()
        Loop
        Assert.Equal({"901/1", "902/3"}, Got.ToArray())
    End Sub

    ' A job card picked on the job packing list shows the last of its items with what is still to pack of that item: what
    ' the form already packs of an earlier item of the card is not taken off it.
    <Fact>
    Public Sub JobCardPick_ShowsTheLastItemsOwnPendingQty()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLJ Yarn", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLJ Thread", .MCName = 201}, Nothing, Nothing)
        Dim Yarn As Long = GlobalConstant.C_MS.MasterName2Code("PLJ Yarn", 6), Thread As Long = GlobalConstant.C_MS.MasterName2Code("PLJ Thread", 6)
        Dim Due As Date = New Date(2024, 4, 1)
        TestCompany.Exec("Delete from VchItemRef where refcode = 9101")
        TestCompany.Exec("Insert into VchItemRef (refcode, vchcode, method, AdjRecType, MainQty, Amount) values (9101, 77, 1, 0, 140, 700)")
        TestCompany.Exec("Delete from OpenJobCardRef where RefCode = 9102")
        TestCompany.Exec("Insert into OpenJobCardRef (RefCode, vchcode, PartyCode) values (9102, 76, 0)")
        For Each Line As Object() In {New Object() {Math.Min(Yarn, Thread), 100, 10}, New Object() {Math.Max(Yarn, Thread), 40, 4}}
            TestCompany.Exec("Insert into VchItemRef (refcode, vchcode, method, AdjRecType, v4, v6, t5, DueDate, ItemCode, PartyCode, MainQty, AltQty, Para1, Para2, Para3, Para4, Para5) values (9101, 77, 2, 50, 0, 9102, 'JCQ1', " & MasterStuctures.KP_DateQry(Due, 0) & ", " & Line(0) & ", 0, " & Line(1) & ", " & Line(2) & ", 0, 0, 0, 0, 0)")
        Next
        Dim Series As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 21 and V1 = 35").Fields("C").Value & "")
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Access dates in the job card query, as the program's start sets the model.
        Dim ModelWas As String = CybeVia.CompInfo.KP_Model : CybeVia.CompInfo.KP_Model = "Acc_Model"
        Try
            Using F As New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .tmpSeriescode = Series}
                F.Show()
                ' The form already packs 30 of the card's first item.
                GlobalConstant.KP_Query("Insert into tran2Pack (FormID, ItemGridSrno, SrNo, ItemCode, MainQty, AltQty, DisAmt4) values (?, 1, 1, ?, 30, 3, 9101)", 2, F.GetType().GetField("FormID", Flags).GetValue(F), Math.Min(Yarn, Thread))
                F.txtDateNepali.TextDateBefore = New Date(2024, 4, 10) : F.txtJobCardNo.TextBox1.Text = "JCQ1" : F.txtJobCardRef.Text = "9101"
                F.GetType().GetMethod("callJob", Flags).Invoke(F, Nothing)
                Assert.Equal({Math.Max(Yarn, Thread).ToString(), "40.00", "4.00"}, {F.txtItemCode.Text, F.txtNetWt.TextBox1.Text, F.txtNOC.TextBox1.Text})
            End Using
        Finally
            CybeVia.CompInfo.KP_Model = ModelWas
        End Try
    End Sub
End Class
