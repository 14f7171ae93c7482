' Declares a Windows Form partial class with designer-managed controls and form-level state:
' configuration records, control arrays, flags and counters. The fields hold no logic here, so
' each Boolean starts False, each Long starts at zero and each reference starts Nothing until
' other code in the class assigns it.
Imports System.Windows.Forms.Control
Imports System.Windows.Forms.Keys
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.IO.Compression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Private, so only this class can compare against the value; an Enum without an As clause is
    ''' Integer-based.
    ''' </summary>
    Private Enum enmDefaultMaster : UNIT_COMMON_NOS = 455 : End Enum 'the predefined unit frmUnit never deletes

    ''' <summary>
    ''' Container for designer-created non-control components; it is Nothing until designer code
    ''' creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new instance to
    ''' one of these fields moves its handlers to that instance.
    ''' </summary>
    Friend WithEvents txtPurNotionalValue As KPTextBox
    Friend WithEvents txtSaleNotionalValue As KPTextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtInclusivePur As KPTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtInclusiveSale As KPTextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtBatchDayExpiry As KPTextBox
    Friend WithEvents cmdSalesman As Button
    Friend WithEvents Label30 As Label
    Friend WithEvents txtTypeOfItem As CybeVia.KPListDefault
    Friend WithEvents txtDefaultPurchasePrice As CybeVia.KPListDefault
    Friend WithEvents Label24 As Label
    Friend WithEvents txtDefaultSalePrice As CybeVia.KPListDefault
    Friend WithEvents Label23 As Label
    Friend WithEvents TempSalePrice As CybeVia.KPListDefault
    Friend WithEvents tempPurchaseSaleprice As CybeVia.KPListDefault
    Friend WithEvents Label26 As Label
    Friend WithEvents KpTextBox3 As KPTextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents KpTextBox2 As KPTextBox
    Friend WithEvents LblCheckListDetail As Label
    Friend WithEvents txtFrzMC As KPTextBox
    Friend WithEvents txtSpcMC As KPTextBox
    Friend WithEvents txtDefVender As KPTextBox
    Friend WithEvents txtSpcPurAcc As KPTextBox
    Friend WithEvents txtStkValMethod As KPTextBox
    Friend WithEvents txtMaintainStk As KPTextBox
    Friend WithEvents txtitmProcess As CybeVia.KPListBox
    Friend WithEvents KpGridW2 As CybeVia.KPGridW
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtTagProccessBom As CybeVia.KPListBox
    Friend WithEvents txtEnableTagProcessBom As CybeVia.KPTextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents CmdSpCalConfig As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtSpCalConfig As CybeVia.KPTextBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button

    ''' <summary>
    ''' Dim at class level makes these fields Private, and each form instance holds its own set.
    ''' </summary>
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' Declared without bounds, so these arrays are Nothing until ReDim or assignment, and indexing
    ''' them earlier throws NullReferenceException.
    ''' </summary>
    Dim LM() As KPListBox, TB() As KPTextBox, LB() As Label
    Public ImgItmFolder As String

    ''' <summary>
    ''' Public, so code outside the form can set these flags; both start False.
    ''' </summary>
    Public Master_F3New As Boolean
    Public Master_Duplicate As Boolean

    Public FirstTimeActive As Boolean
    Private FirstTime_Keypress As Boolean

    ''' <summary>
    ''' Starts at zero until assigned.
    ''' </summary>
    Public ModMasterCode As Long


    Dim TempMaxItemAlias As Long

    ''' <summary>
    ''' These private flags start False.
    ''' </summary>
    Dim filePathselected As Boolean
    Private UserApproval As Boolean
    Private ChageUnitInAll As Boolean
End Class
