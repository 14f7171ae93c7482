' Partial designer form class that declares the controls for a party-wise sale discount and markup
' screen: discount and markup boxes, five parameter text boxes, five parameter list boxes for each
' of two sets, and their labels. It also holds configuration structures, parameter string arrays
' and integer constants that name grid tag and column positions. The constructor creates the form
' through InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtTab5Discount As CybeVia.KPTextBox
    Friend WithEvents txtTab5Markup As CybeVia.KPTextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblMainPrice5 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtApplyOn1 As CybeVia.KPListDefault
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtPara5Open5 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open4 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open3 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open2 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open1 As CybeVia.KPTextBox
    Friend WithEvents lblPar5App5 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App4 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App3 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App2 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App1 As System.Windows.Forms.Label
    Friend WithEvents lblLastSave5 As System.Windows.Forms.Label
    Friend WithEvents txtPara5Predine4 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine3 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine5 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine2 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine1 As CybeVia.KPListBox
    Friend WithEvents txtPara6Predine4 As CybeVia.KPListBox
    Friend WithEvents txtPara6Predine3 As CybeVia.KPListBox
    Friend WithEvents txtPara6Predine5 As CybeVia.KPListBox
    Friend WithEvents txtPara6Predine2 As CybeVia.KPListBox
    Friend WithEvents txtPara6Predine1 As CybeVia.KPListBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds a miscellaneous configuration structure; like ConfInv, it is left at its default value
    ''' until something assigns it.
    ''' </summary>
    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    ''' <summary>
    ''' Public, so code outside this form can set the voucher type.
    ''' </summary>
    Public tmpVchtype As Integer
    Dim tmpCheckValidate As Boolean
    ''' <summary>
    ''' Boolean fields start as False in Visual Basic until set.
    ''' </summary>
    Private FirstTime_Keypress As Boolean
    Dim firsttimeActive As Boolean
    Dim ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' Declared with upper bound 5, so each array has six slots (0 to 5), enough to index the five
    ''' parameters as 1 to 5.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Dim ItemGrpCode As Long
    ''' <summary>
    ''' Tag numbers 1 to 9 name the five parameters, MRP, sale price, discount and markup.
    ''' </summary>
    Dim GrdTag_Param1 As Integer = 1
    Dim GrdTag_Param2 As Integer = 2
    Dim GrdTag_Param3 As Integer = 3
    Dim GrdTag_Param4 As Integer = 4
    Dim GrdTag_Param5 As Integer = 5
    Dim GrdTag_MRP As Integer = 6
    Dim GrdTag_SalePrice As Integer = 7
    Dim GrdTag_Discount As Integer = 8
    Dim GrdTag_Markup As Integer = 9


    ''' <summary>
    ''' The temporary parameter tags continue at 10 to 14, so they do not clash with tags 1 to 9.
    ''' </summary>
    Dim GrdTag_tempP1 As Integer = 10
    Dim GrdTag_tempP2 As Integer = 11
    Dim GrdTag_tempP3 As Integer = 12
    Dim GrdTag_tempP4 As Integer = 13
    Dim GrdTag_tempP5 As Integer = 14


    ''' <summary>
    ''' The second tag set reuses numbers 1 to 9 in the same order, but the two sets are separate
    ''' fields, so changing one does not change the other.
    ''' </summary>
    Dim GrdTag2_Param1 As Integer = 1
    Dim GrdTag2_Param2 As Integer = 2
    Dim GrdTag2_Param3 As Integer = 3
    Dim GrdTag2_Param4 As Integer = 4
    Dim GrdTag2_Param5 As Integer = 5
    Dim GrdTag2_MRP As Integer = 6
    Dim GrdTag2_SalePrice As Integer = 7
    Dim GrdTag2_Discount As Integer = 8
    Dim GrdTag2_Markup As Integer = 9


    ''' <summary>
    ''' Column indices run without gaps from 0 (date) to 15 (item group code).
    ''' </summary>
    Dim KpGrid_Date As Integer = 0

    Dim KpGrid_Party As Integer = 1
    Dim KpGrid_Item As Integer = 2
    Dim KpGrid_MRP As Integer = 3
    Dim KpGrid_SalePurPrice As Integer = 4
    Dim KpGrid_AltPrice As Integer = 5
    Dim KpGrid_SubPrice As Integer = 6

    Dim KpGrid_Discount As Integer = 7
    Dim KpGrid_Markup As Integer = 8
    Dim KpGrid_Notional As Integer = 9

    Dim KpGrid_Vchtype As Integer = 10
    Dim KpGrid_Type As Integer = 11
    Dim KpGrid_PartyCode As Integer = 12
    Dim KpGrid_PartyGrpCode As Integer = 13
    Dim KpGrid_ItemCode As Integer = 14
    Dim KpGrid_ItemGrpCode As Integer = 15
    ''' <summary>
    ''' Holds 16, one past the last column index, which matches the count of columns 0 to 15.
    ''' </summary>
    Dim KpGridIndex As Integer = 16

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent assigns them, so it must run
    ''' before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
