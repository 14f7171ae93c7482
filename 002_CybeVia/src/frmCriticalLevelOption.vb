''' <summary>
''' Holds public Boolean flags, a String and an Integer on the form class; the class body never
''' reads or sets them, so other code must.
''' </summary>
Public Class frmCriticalLevelOption
    Public GenaratePO_FromCriticalLevel As Boolean
    Public GenaratePO_FromCriticaltype As String
    Public GenaratePO_FromProdPlanning As Boolean
    Public GenarateStkTrans_FromProdPlanning As Boolean
    Public GenarateProOrder_FromProdPlanning As Boolean
    Public GenaratePurReq_FromProdPlanning As Boolean
    Public GenarateSaleChallan_FromProdPlanning As Boolean
    Public GenarateOpnJobCard_FromProdPlanning As Boolean
    ''' <summary>
    ''' Starts at 0 until a caller assigns it.
    ''' </summary>
    Public GenaratePO_FromCriticalLevel_VchType As Integer
    Public FromMRPPlan As Boolean
End Class
