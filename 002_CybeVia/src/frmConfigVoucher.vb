' Declares the controls and private state of a settings form: three grids, text boxes, labels and
' buttons. The constructor runs InitializeComponent before anything else touches the controls.
' Dispose releases the components container and then hands off to the base Form.
Imports System.Drawing.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new control
    ''' to one of these fields moves its handlers to that control.
    ''' </summary>
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents KpGridW2 As KPGridW
    Friend WithEvents KpGridW3 As KPGridW
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAskSaveVch As KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents EnableBankInstument As KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents EnableVchNotes As KPTextBox
    Friend WithEvents cmdEnableImage As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEnableImage As KPTextBox
    Friend WithEvents KpLiKpListItemDetailstDefault1 As KPListDefault
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtEnableAccLabourCharge As KPTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtEnableEWayBill As KPTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEnableEInvoice As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtEnableQC As KPTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtConsolidateItmPendingRef As KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtEnableJobcard As KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAllocationFirstStageRawMaterial As KPTextBox
    Friend WithEvents cmdAllocationFirstStageRawMaterial As System.Windows.Forms.Button
    Friend WithEvents cmdQC As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentMode As KPTextBox

   ''' <summary>
   ''' Dim at class level makes these fields Private to the form, the same as the fields declared
   ''' Private beside them.
   ''' </summary>
   Dim ModMasterCode As Long
   Dim SelectTreeID As Integer
   Private FirstTimeActive As Boolean
   Private tmpItemFreeQty As Boolean
   Dim ConfigMisc As MasterStuctures.udtConfigMisc
   Dim tmpselectedNode As String

    ''' <summary>
    ''' The debugger steps over members marked DebuggerNonUserCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form is disposed even if releasing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone; the Nothing check guards an unset container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
