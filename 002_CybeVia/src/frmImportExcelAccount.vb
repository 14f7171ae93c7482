Imports System.io
Imports BarcodeLib
Imports ThoughtWorks.QRCode

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public tempimportfilenum As Integer
    Dim formclose As Boolean = False
    Dim OpnBalType As Boolean = False
    Dim OpnBalType2 As String = ""
    ' Master1 types the import saves and lists: groups, units, material centres with their same-named bin, and the import-format masters each tempimportfilenum lists (frmImportExcelAccount.2).
    Private Enum GeneralNameType : AccountGroupMaster = ConstMasterAccGrp : ItemGroupMaster = ConstMasterItemGrp : UnitMaster = ConstMasterUnit : MachineMaster = ConstMasterMC : SubMasterMachine = ConstMasterBin : OpeningVchImportFormatAcc = 1200 : OpeningVchImportFormatItem = 1201 : ItemMasterimportformatAcGrp = 1801 : ItemMasterimportformatItemGrp = 1802 : ItemMasterimportformatAcOpn = 1803 : ItemMasterimportformatOpnJobCardVCH = 1805 : ItemMasterimportformatOpJobCardRef = 1806 : End Enum

    ''' <summary>
    ''' Every WithEvents control above is Nothing until InitializeComponent runs, so any setup code
    ''' added here has to follow that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is still disposed even if disposing the component
        ' list throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched. Components is Nothing when nothing was added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
