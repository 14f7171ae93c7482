' Partial declaration of the main Windows Forms window: it declares its labels, buttons, text
' boxes, tree views and progress bar as WithEvents fields, plus a few private flags and strings.
' The constructor builds the form through InitializeComponent, and Dispose releases the component
' container before the base form tears itself down.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Graphics
Imports System.Drawing.SystemIcons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblRegisterTo As System.Windows.Forms.Label
    Friend WithEvents lblContactPerson As System.Windows.Forms.Label
    Friend WithEvents lblInstallBy As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAddons As System.Windows.Forms.Label
    Friend WithEvents AddonsTV As System.Windows.Forms.TreeView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents BulkPrintTV As System.Windows.Forms.TreeView
    Friend WithEvents lblBulkPrint As System.Windows.Forms.Label
    Friend WithEvents lblDollarSrno As System.Windows.Forms.Label
    Friend WithEvents lblCompName As System.Windows.Forms.Label
    Friend WithEvents lblDollarModel As System.Windows.Forms.Label
    Friend WithEvents lblFinanclYr As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents lbl_Short22 As Label
    Friend WithEvents lbl_Short23 As Label
    Friend WithEvents lbl_Short24 As Label
    Friend WithEvents lbl_Short25 As Label

    ''' <summary>
    ''' These flags have no initializer, so they start as False until other code sets them.
    ''' </summary>
    Dim OprationPlusMinus As Boolean
    Dim OneTimeActivate As Boolean
    Dim StartupMsgActivate As Boolean
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or ReDim'd, and
    ''' indexing it before then throws.
    ''' </summary>
    Dim LBShortcut() As Label
    Dim CaptionDollarVersion As String
    ''' <summary>
    ''' Field initializers like this run before the constructor body, so the value is already set
    ''' when InitializeComponent runs.
    ''' </summary>
    Dim ExeDate As String = "(18-10-2023)"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
