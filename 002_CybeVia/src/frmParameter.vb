<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs MyBase.Dispose even if disposing the container throws, so the
        ' form's own resources are always released.
        Try
            ' A False disposing means the call came from the finalizer, where managed objects must
            ' not be touched. components stays Nothing when no component needed the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private firstActive As Boolean
    ''' <summary>
    ''' ParamNo is 0 until a caller sets it.
    ''' </summary>
    Public ParamNo As Integer

    ''' <summary>
    ''' WithEvents fields start as Nothing, so constructor code that touches controls must come
    ''' after InitializeComponent.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
