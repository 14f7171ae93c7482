' Assigning ListLoadType stores it and re-lays out the control through MasterListSetting: the two
' account sale/purchase types turn on a global flag and show the label under the list, sizing the
' control to end at it; others use height 142.
Partial Public Class KPListBox
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lblMasterInfo As System.Windows.Forms.Label

#Region "Get Set ListLoadType"
    Dim myListLoadType As ListLoadType
    Public Property ListLoadType() As ListLoadType
        Get
            Return myListLoadType
        End Get
        Set(ByVal value As ListLoadType)
            myListLoadType = value : MasterListSetting()
        End Set
    End Property
#End Region

    Private Sub MasterListSetting()
        lblMasterInfo.Visible = False
        If myListLoadType = ListLoadType.AccountSalePurchase Or myListLoadType = ListLoadType.AccountSalePurchaseFY Then
            GlobalConstant.AccountConfigInfo_Enable = True
            lblMasterInfo.Visible = True
            Me.Height = 200
            lblMasterInfo.Top = ListBox1.Top + ListBox1.Height
            ' Example: list top 0, height 150 and label height 20 give label top 150 and control
            ' height 170.
            Me.Height = lblMasterInfo.Top + lblMasterInfo.Height
        Else : Me.Height = 142
        End If
    End Sub
End Class
