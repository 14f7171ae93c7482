' Partial form class holding the license management window's control fields and per-instance
' state, plus its construction and disposal. The constructor calls InitializeComponent, so control
' fields should not be used before it runs. Dispose releases the component container and then the
' base form.
Imports System.Management
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Mail
Imports EncryptionService
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Windows.Forms.Form

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLicManagement
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events.
    ''' </summary>
    Friend WithEvents RadioHardisk As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMotherBoard As System.Windows.Forms.RadioButton
    Friend WithEvents ValiReqButton As System.Windows.Forms.Button
    Friend WithEvents RadioOffline As System.Windows.Forms.RadioButton
    Friend WithEvents RadOnline As System.Windows.Forms.RadioButton
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents GrpBoxEmailPass As CybeVia.KPGroup
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button

    Dim tmpValidate As Boolean
    Dim temPath As String 'to store path for installing key files
    ''' <summary>
    ''' Created once per form instance as a field initializer, before the constructor body runs.
    ''' </summary>
    Dim sm As New SecurityManager
    Dim firsttimeactivate As Boolean

    Dim tempstatus As Integer
    Dim tempStrinternetcon As String = ",,,"
    ''' <summary>The IP lookup made on Load; equal to tempStrinternetcon when there is no internet.</summary>
    Dim tempinternetcon As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization, and
            ' the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
