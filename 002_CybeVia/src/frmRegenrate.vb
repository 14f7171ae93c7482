''' <summary>
''' Controls for this screen are built in the designer partial class.
''' </summary>
Public Class frmRegenrate
#Region "Define Variable"
    Private Regenrate As GALRAZO.InventryVchRegenrate
    Private FormID As String
    Private tmpQuitProcess As Boolean
    ' Set by House Keeping's Recalculate Item Tax Amount: only the lines' tax amounts are recalculated.
    Public ItemTaxOnly As Boolean
    ' Set by House Keeping's Regenerate Dual Voucher: the vouchers' account postings are made again as well.
    Public DualVch As Boolean
#End Region

End Class
