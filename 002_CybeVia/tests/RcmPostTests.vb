Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The reverse charge screens: frmRCMGSTPost's rows kept in RCMGSTPost, and frmRCMPayableVch's posting voucher.
Public Class RcmPostTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' A stored row loaded into the grid, then its taxable amount typed as text: the save stops on that cell, and the
    ' stored row is still there.
    <Fact>
    Public Sub RCMGSTPostSave_RowThatFails_KeepsTheStoredRows()
        GALRAZO.Tests.TestCompany.Open()
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from RCMGSTPost", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into RCMGSTPost (SrNo,RCMNature,PartyName,AccName,VchNo,VchDate,HSNCode,ITCElibility,TaxRate,TaxableAmt,IGSTPer,IGSTAmt,CGSTPer,CGSTAmt,SGSTPer,SGSTAmt,CessPer,CessAmt,AcessPer,AcessAmt,StateCode,UnitCode) values (0,'Compulsory','RCM Party','RCM Account','R1','05-04-2024','','Input Goods',5,100,5,5,0,0,0,0,0,0,0,0,1,1149)", 1)
        Using F As New CybeVia.frmRCMGSTPost
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(8).Value = "abc"
            Assert.ThrowsAny(Of Exception)(Sub() F.GetType().GetMethod("Button2_Click", Flags).Invoke(F, {F, EventArgs.Empty}))
        End Using
        Assert.Equal("RCM Party", CStr(GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select PartyName from RCMGSTPost").Fields("PartyName").Value))
    End Sub
End Class
