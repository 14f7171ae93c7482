' Loads a stored voucher for editing, stores its job card number globally, locks or unlocks the
' Nepali date box, then applies mode changes directly, on a worker thread, or via an awaited
' first-load routine.
Imports System.Data.OleDb
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.VchModifyPriveDex
Imports GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
Imports GALRAZO.NewAccountInfoUDT

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    'For Edit

    Private Sub privedexAsync1()

        vchData = InventryModify_DLL.LoadModify_InvVch_DLL(ModVchCode, FormID)
        GlobalConstant.JobCardNoTrack = vchData.JobCardNo

        ' The date stays editable only when the voucher date falls from the books-start date
        ' through one year later, inclusive at both ends.
        If DateAdd(DateInterval.Year, 1, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman) >= vchData.VchDate And NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman <= vchData.VchDate Then
            txtDateNepali.TextLocked = KPDateLocked.LockFalse
        Else
            txtDateNepali.TextLocked = KPDateLocked.LockTrue
        End If
        changeModeTypes()

    End Sub
    Private Async Sub privedexAsync2()
        ' Being Async Sub, callers cannot await this.
        Await Task.Run(Sub() changeModeTypes())

    End Sub
    Private Async Sub privedexAsync4()
        Await LoadModify_InvVch_first()
    End Sub


End Class
