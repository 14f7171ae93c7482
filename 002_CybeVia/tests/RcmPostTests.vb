' Drives two reverse charge forms through their private click handlers by reflection. The first
' test seeds one stored row, spoils a grid cell and expects the save to throw, then checks that
' the row survived. The second saves a month-end journal voucher with a matching GSTSummary row,
' lets a timer answer the form's dialogs, and records which voucher the journal form opened. The
' company dates, thread culture and KP_Model are shared global state, so each is put back
' afterwards.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The reverse charge screens: frmRCMGSTPost's rows kept in RCMGSTPost, and frmRCMPayableVch's posting voucher.
Public Class RcmPostTests
    ''' <summary>
    ''' The click handlers are private instance methods, so reflection needs these flags to find
    ''' them.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' A stored row loaded into the grid, then its taxable amount typed as text: the save stops on that cell, and the
    ' stored row is still there.
    <Fact>
    Public Sub RCMGSTPostSave_RowThatFails_KeepsTheStoredRows()
        GALRAZO.Tests.TestCompany.Open()
        ' Emptying the table first makes the seeded row the only one, so the final PartyName read
        ' can only return it.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from RCMGSTPost", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into RCMGSTPost (SrNo,RCMNature,PartyName,AccName,VchNo,VchDate,HSNCode,ITCElibility,TaxRate,TaxableAmt,IGSTPer,IGSTAmt,CGSTPer,CGSTAmt,SGSTPer,SGSTAmt,CessPer,CessAmt,AcessPer,AcessAmt,StateCode,UnitCode) values (0,'Compulsory','RCM Party','RCM Account','R1','05-04-2024','','Input Goods',5,100,5,5,0,0,0,0,0,0,0,0,1,1149)", 1)
        Using F As New CybeVia.frmRCMGSTPost
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(8).Value = "abc"
            ' Invoke wraps the handler's exception in a TargetInvocationException, so ThrowsAny is
            ' used instead of an exact-type Throws.
            Assert.ThrowsAny(Of Exception)(Sub() F.GetType().GetMethod("Button2_Click", Flags).Invoke(F, {F, EventArgs.Empty}))
        End Using
        Assert.Equal("RCM Party", CStr(GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select PartyName from RCMGSTPost").Fields("PartyName").Value))
    End Sub

    ' A voucher already posted on the month-end and Yes to continue: the journal voucher screen opens on that voucher.
    <Fact>
    Public Sub RCMPayableVch_VoucherPostedAndContinue_OpensItForModifying()
        GALRAZO.Tests.TestCompany.Open()
        Dim FYBegin As Date = NewGlobalConstant.CompanyInfoIxdatix.FYBegin, Books As Date = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        ' This puts the 30 April month end inside the company's year and books; the original dates
        ' are restored after the click.
        NewGlobalConstant.CompanyInfoIxdatix.FYBegin = New Date(2024, 4, 1) : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom = New Date(2024, 4, 1)
        Dim MonthEnd As New Date(2024, 4, 30)
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 16), .VchDate = MonthEnd, .Vchno = "RCMJ1"}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 1124, .DC_Nature = 2, .CreditAmt = 10},
            New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 1128, .DC_Nature = 1, .DebitAmt = 10}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 16, 0)
        ' RecType 61 and VchType 16, dated on the month end, link the saved voucher to that month
        ' for the form to find.
        GlobalConstant.KP_Query("Insert into GSTSummary (VchCode, RecType, VchType, Dated) values (?, 61, 16, ?)", 1, Code, MonthEnd)
        Dim Opened As Long = 0
        ' The timer keeps running while the modal dialogs block Button2_Click; it answers Ok to
        ' each question and captures the journal form.
        Using F As New CybeVia.frmRCMPayableVch With {.IgstAmt = 10, .MonthName1 = "April"}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", Flags).Invoke(Open, {Open, EventArgs.Empty})
                                       ' Only a visible journal form counts, and its ModVchCode is
                                       ' the voucher it opened.
                                       If TypeOf Open Is CybeVia.FrmAccountingVch AndAlso Open.Visible Then Opened = CType(Open, CybeVia.FrmAccountingVch).ModVchCode : Open.Close()
                                   Next
                               End Sub
            F.Show()
            F.txtSeries.TextBox1.Text = "Main"
            T.Start()
            Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture, Model As String = CybeVia.CompInfo.KP_Model
            ' Both values apply only for the click and are restored in Finally, so later tests see
            ' the originals.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN") : CybeVia.CompInfo.KP_Model = "Acc_Model"
            Try
                F.GetType().GetMethod("Button2_Click", Flags).Invoke(F, {F, EventArgs.Empty})
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = Culture : CybeVia.CompInfo.KP_Model = Model
            End Try
        End Using
        ' Cleanup comes before the assertion, so a mismatch still removes the voucher and restores
        ' the dates.
        CybeVia.GlobalVariables.DeleteInvTransaction(Code, False)
        NewGlobalConstant.CompanyInfoIxdatix.FYBegin = FYBegin : NewGlobalConstant.CompanyInfoIxdatix.BooksFrom = Books
        ' Opened stays 0 if no journal form appeared, which fails this check.
        Assert.Equal(Code, Opened)
    End Sub
End Class
