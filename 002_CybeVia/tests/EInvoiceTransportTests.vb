' A sale's transport details and its e-invoice values are checked, and then a transporter's GSTIN
' is followed through the bulk update screen. The forms' private handlers are called through
' reflection in the order the screens would fire them. frmTransport's entries reach the voucher
' because the dialog and SaveInvVoucher are given the same FormID string. In the second test, a
' WinForms Timer answers the windows that the Alt+M handler opens, because its ticks keep firing
' while another window runs its own message loop.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale whose transport details were taken in the transport dialog (frmTransport, as the sale opens it after the
' narration) keeps them when saved, and its e-invoice JSON (frmVchEInvoiceBillFilter) carries the voucher's totals.
Public Class EInvoiceTransportTests
    <Fact>
    Public Sub SaleSavedWithTransport_EInvoiceJsonHasTheVouchersTotals()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "EIT Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'EIT Item'").Fields("Code").Value)
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "EIT Party", .PrintName = "EIT Party", .AliasName = "", .ParentGrp = 116}, 2)
        ' The transport dialog of the sale's form, its GR No. and vehicle typed, saved with its Ok.
        Dim T As New CybeVia.frmTransport With {.FormID = "EITSA", .VchDate = New Date(2024, 4, 10), .tmpVchDate = "10-04-2024", .EnableEInvoice = True}
        ' OnLoad is invoked directly instead of showing the dialog, so the load logic fills the
        ' form without it becoming visible before the text boxes are set.
        T.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {EventArgs.Empty})
        T.txtGRRRNo.TextBox1.Text = "LR7" : T.txtVechileNo.TextBox1.Text = "GJ01AB1234"
        ' cmdSave_Click stores GR No. LR7 and the vehicle under FormID EITSA. The sale below is
        ' saved with that same FormID, which is how the VchTransport query by its VchCode finds
        ' LR7.
        T.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {Nothing, EventArgs.Empty})
        T.Dispose()
        ' The sale: 2 lines, taxable 1000 + 500, CGST and SGST 9% each, 1770 in all.
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 10), .Vchno = "EIT1", .Party = Party, .MatCent = 201, .VchAmount = 1770, .VchNetAmt = 1770}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(2) {}
        For i As Integer = 0 To 1
            Dim Amt As Double = If(i = 0, 1000, 500)
            Vch.GridInfo(i).ItemCode = Item : Vch.GridInfo(i).SrNo = i + 1 : Vch.GridInfo(i).MainQty = 1 : Vch.GridInfo(i).MatCentCode = 201
            Vch.GridInfo(i).AmtBeforeTax = Amt : Vch.GridInfo(i).CGSTPer = 9 : Vch.GridInfo(i).SGSTPer = 9
            Vch.GridInfo(i).CGSTAmt = Amt * 0.09 : Vch.GridInfo(i).SGSTAmt = Amt * 0.09 : Vch.GridInfo(i).NetAmt = Amt * 1.18
            ' Both pairs of tax fields get the same value, so the expected 135 totals hold
            ' whichever pair the JSON is built from.
            Vch.GridInfo(i).GSTCGST_AMT = Amt * 0.09 : Vch.GridInfo(i).GSTSGST_AMT = Amt * 0.09
        Next
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "EITSA", Date.MinValue, False, False)
        Assert.Equal("LR7", CStr(TestCompany.Rows("Select GRNo from VchTransport where vchcode = " & VchCode).Fields("GRNo").Value))
        Dim F As New CybeVia.frmVchEInvoiceBillFilter
        ' GenerateJson returns the e-invoice payload for a voucher code as a string. Json.NET
        ' parses it so that its ValDtls and ItemList sections can be read by key.
        Dim J = Newtonsoft.Json.Linq.JObject.Parse(CStr(F.GetType().GetMethod("GenerateJson", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {VchCode})))
        F.Dispose()
        ' AssVal is the taxable 1000 + 500 = 1500. CgstVal and SgstVal are each 90 + 45 = 135, and
        ' TotInvVal is 1500 + 135 + 135 = 1770.
        Assert.Equal(1500.0, CDbl(J("ValDtls")("AssVal")))
        Assert.Equal(135.0, CDbl(J("ValDtls")("CgstVal")))
        Assert.Equal(135.0, CDbl(J("ValDtls")("SgstVal")))
        Assert.Equal(1770.0, CDbl(J("ValDtls")("TotInvVal")))
        Assert.Equal(2, J("ItemList").Count())
    End Sub
    ' Alt+M on the transporter in the bulk e-way bill list's Update Transport Details (FrmEWayEInvUpdateTrans), the
    ' master cancelled, or saved with a new GSTIN under the same name: the voucher keeps the transporter's GSTIN.
    <Fact>
    Public Sub UpdateTransportDetails_AltMOnTransporter_KeepsItsGstin()
        TestCompany.Open()
        refreshTest = True : bValidateTextBox = True
        ConfUserControl.MasterDetails.Transport_Add = True : ConfUserControl.MasterDetails.Transport_Modify = True
        ' The transporter is created with a GSTIN first, so the voucher can be shown to carry that
        ' GSTIN before any Alt+M change is made.
        MasterConfig.SetTransportMaster(New MasterConfig.udtTransportMaster With {.Name = "UTT Roadways", .GSTTIN = "24AAACU1234A1Z5"})
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "UTT Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = GlobalConstant.C_MS.MasterName2Code("UTT Item", 6)
        Dim T As New CybeVia.frmTransport With {.FormID = "UTTSA", .VchDate = New Date(2024, 4, 12), .tmpVchDate = "12-04-2024"}
        T.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {EventArgs.Empty})
        ' Only the transporter's name is typed here. The dialog's save is left to resolve that
        ' name to the master and its GSTIN.
        T.txtTransport.TextBox1.Text = "UTT Roadways"
        T.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {Nothing, EventArgs.Empty})
        T.Dispose()
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 12), .Vchno = "UTT1", .Party = 1083, .MatCent = 201, .VchAmount = 100, .VchNetAmt = 100}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 1 : Vch.GridInfo(0).MatCentCode = 201 : Vch.GridInfo(0).AmtBeforeTax = 100 : Vch.GridInfo(0).NetAmt = 100
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "UTTSA", Date.MinValue, False, False)
        ' Gstin opens a fresh FrmEWayEInvUpdateTrans for the voucher on each call and returns the
        ' GSTIN label that its Show fills. Each read therefore reflects what is stored, not a form
        ' left open.
        Dim Gstin = Function() As String
                        Using F As New CybeVia.FrmEWayEInvUpdateTrans With {.Vchcode = VchCode, .EwayEinvType = 3}
                            F.Show() : Return F.lblUin.Text
                        End Using
                    End Function
        Assert.Equal("24AAACU1234A1Z5", Gstin())
        ' In the first pass, the master opened by Alt+M is closed without saving, so the GSTIN
        ' must stay 24AAACU1234A1Z5. In the second pass, the master is saved with 24AAACU1234A1Z6
        ' under the same name, and the voucher must then show the new value.
        For Each NewGstin As String In {"", "24AAACU1234A1Z6"}
            Dim Done As Boolean = False
            ' Every 200 ms, a tick closes any frmMsgOk and then acts on the first frmF3Transport
            ' it finds. Done limits that action to a single time per pass.
            Using F As New CybeVia.FrmEWayEInvUpdateTrans With {.Vchcode = VchCode, .EwayEinvType = 3}, Tm As New Timer With {.Interval = 200}
                AddHandler Tm.Tick, Sub()
                                        For Each Msg As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                            Msg.Close()
                                        Next
                                        Dim M As CybeVia.frmF3Transport = Application.OpenForms.OfType(Of CybeVia.frmF3Transport)().FirstOrDefault()
                                        If Done Or M Is Nothing Then Exit Sub
                                        Done = True
                                        If NewGstin = "" Then M.Close() : Exit Sub
                                        M.txtGST.TextBox1.Text = NewGstin
                                        ' The master's cmdSave_Click is queued with BeginInvoke
                                        ' instead of being called inside the tick, so it runs on
                                        ' the master's message loop after the tick has returned.
                                        M.BeginInvoke(New Action(Sub() M.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(M, {Nothing, EventArgs.Empty})))
                                    End Sub
                Tm.Start()
                F.Show()
                ' Master_AltM is a shared value. It is emptied before the key is handled, so each
                ' pass starts without a value from the previous one.
                GlobalConstant.Master_AltM = ""
                ' The KeyDown handler is called with Alt+M as its key data. The timer deals with
                ' the master that it opens, and cmdSave_Click then stores the form's transport
                ' details for the voucher.
                F.GetType().GetMethod("txtTransport_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txtTransport, New KeyEventArgs(Keys.Alt Or Keys.M)})
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
            End Using
            ' The GSTIN is read back from a new form. It should be the original value when the
            ' master was cancelled, and otherwise the GSTIN that was just saved.
            Assert.Equal(If(NewGstin = "", "24AAACU1234A1Z5", NewGstin), Gstin())
        Next
    End Sub
End Class
