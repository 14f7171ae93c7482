' Holds per-instance state for building an inventory voucher, such as header details,
' configuration settings and item unit conversion values, and releases designer components when
' the form is disposed.
Imports GALRAZO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim SaveData As New InventryVoucherUDT
    ''' <summary>
    ''' Assigning Nothing to a Long gives 0, so both public codes start at zero until a caller sets
    ''' them.
    ''' </summary>
    Public ModVchCode As Long = Nothing
    Public InventryVchtype As Long = Nothing

    Public tmpSeriescode As Long
    Public tmpSeriesName As String
    Private TempMaxItemAlias As Integer
    Private vchData As InventryVoucherUDT.TranSaleVchHeaderDetails
    Private ConfigParam As ConfigurationInfo.udtInvParameterSetting
    Private VchSer As ConfigurationInfo.udtVoucherSeriesConfig
    Private tmpQty_beforeChange As Double

    Dim Item_Group As Long
    Dim Item_ConFAU As Double
    Dim Item_ConFTypeAU As String
    Dim Item_ConFSU As Double
    Dim Item_ConFTypeSU As String

    Dim FormID As String

    Dim GrdTag_Process As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and only when a
            ' designer-created container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
