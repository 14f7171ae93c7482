''' <summary>
''' Picks accounts for a report: all accounts, or one account group from txtGrpName.
''' </summary>
Public Class frmSelectMaster
    Public tmpmastercode As Integer
    Public salepurc As Integer
    Dim prg As Integer
End Class
