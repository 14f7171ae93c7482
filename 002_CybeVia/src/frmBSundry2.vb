Partial Public Class frmBSundry2
    Public Master_F3New As Boolean
    Public ModMasterCode As Integer = 0
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Designer controls stay Nothing until InitializeComponent runs in this constructor.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
End Class
