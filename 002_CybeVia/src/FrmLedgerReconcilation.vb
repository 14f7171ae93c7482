''' <summary>
''' Exposes four public Double fields for other code to set and read; the class declares no methods
''' of its own.
''' </summary>
Public Class FrmLedgerReconcilation

    Public Vchcode As Double
    Public seriescode As Double
    Public vchtype As Double
    Public srno As Double

End Class
