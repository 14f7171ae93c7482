Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Transactions > a voucher type > QC List: a row opens the quality check of its voucher (frmVchQC) on GALRAZO's shared
' test company; its questions (frmMsgYesNo) are answered Ok, its messages closed.
Public Class QualityCheckTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' A purchase of one line of the item, 10 Pcs.
    Private Shared Function Purchase(ByVal No As String, ByVal Item As String) As Long
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Item, .MCName = 201, .MainUnit = 1149}, Nothing, Nothing)
        Dim Code As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Item & "'").Fields("Code").Value)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 251, .VchDate = New Date(2024, 4, 11), .Vchno = No, .Party = 1083, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Code : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 10 : Vch.GridInfo(0).MainUnit = 1149 : Vch.GridInfo(0).MatCentCode = 201
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, 2, Nothing, 0, "QCT", Date.MinValue, False, False)
    End Function

    ' A resave whose shortage voucher has its references adjusted in another voucher stops at its message and leaves
    ' Save enabled, so the check can be saved once the adjustment is undone.
    <Fact>
    Public Sub ResaveBlockedByAnAdjustedShortageVoucher_LeavesSaveEnabled()
        TestCompany.Open()
        Dim Code As Long = Purchase("QC3", "QC Twine")
        GlobalConstant.KP_Query("Insert into Tran1 (VchType, ExternalVchCode, QCType, SeriesCode, VchNo, Dated) values (5, ?, 1, 0, 'QCS3', ?)", 1, Code, New Date(2024, 4, 11))
        Dim Shortage As Long = CLng(TestCompany.Rows("Select VchCode from Tran1 where ExternalVchCode = " & Code).Fields("VchCode").Value)
        TestCompany.Exec("Insert into VchItemRef (VchCode, Method, RefCode) values (" & Shortage & ", 1, 99031)")
        TestCompany.Exec("Insert into VchItemRef (VchCode, Method, RefCode) values (" & (Shortage + 1000) & ", 2, 99031)")
        Dim Msg As String = ""
        Using F As New CybeVia.frmVchQC With {.ModVchCode = Code, .InventryVchtype = 2, .tmpSeriescode = 251}
            FormKeys.Show(F)
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                               Open.GetType().GetMethod("cmdOk_Click", Flags).Invoke(Open, {Open, EventArgs.Empty})
                                           ElseIf Open.Modal Then
                                               If TypeOf Open Is CybeVia.frmMsgOk Then Msg = CType(Open, CybeVia.frmMsgOk).lblMsg.Text
                                               Open.Close()
                                           End If
                                       Next
                                   End Sub
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", Flags).Invoke(F, {F, EventArgs.Empty})
            End Using
            Assert.Equal("This voucher cannot be deleted as its Reference are adjusted with other voucher", Msg)
            Assert.True(F.cmdSave.Enabled)
        End Using
    End Sub

    ' The parameter-wise check (frmVchQC_Parameter) of a line whose item group has no parameters configured (a count of 0)
    ' opens, its row header keeping its width.
    <Fact>
    Public Sub ParameterCheckWithoutConfiguredParameters_Opens()
        TestCompany.Open()
        Using F As New CybeVia.frmVchQC_Parameter With {.FormID = "QCP1"}
            FormKeys.Show(F)
            Assert.True(F.KpGridW1.Grid.RowHeadersWidth > 0)
        End Using
    End Sub

    ' A shortage typed on the line of an item with no alternate or sub unit (their names read as NULL) is kept and taken
    ' off the accepted quantity: 10 Pcs less 2.
    <Fact>
    Public Sub ShortageOnALineWithoutAltOrSubUnit_LeavesTheRestAccepted()
        TestCompany.Open()
        Dim Code As Long = Purchase("QC4", "QC Jute")
        Using F As New CybeVia.frmVchQC With {.ModVchCode = Code, .InventryVchtype = 2, .tmpSeriescode = 251}
            FormKeys.Show(F)
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(11)
            F.txtNumber.TextBox1.Text = "2"
            F.GetType().GetMethod("txtNumber_Text_KeyDown", Flags).Invoke(F, {F.txtNumber, New KeyEventArgs(Keys.Enter)})
            Assert.Equal(8.0, CDbl(F.KpGridW1.Grid.Rows(0).Cells(20).Value))
        End Using
    End Sub
End Class
