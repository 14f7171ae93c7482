' Declares part of a form class with a public VchType value, a refnoUpdate flag and a numbered set
' of integer index fields. Its disposal releases the designer component container before disposing
' the base form.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    Public VchType As Int64

#Region "constructure"
    ''' <summary>
    ''' InitializeComponent must run first so the designer-created controls exist before any other
    ''' code uses them.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Declarations"

    Dim refnoUpdate As Integer = 1


    ''' <summary>
    ''' These values run from 0 to 32 without gaps or repeats, with the Item_Con fields filling 21
    ''' to 25, so each name marks a distinct index and changing one can collide with another.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_RefNo As Integer = 1
    Dim GrdTag_MC As Integer = 2
    Dim GrdTag_Bin As Integer = 3
    Dim GrdTag_MQ As Integer = 4
    Dim GrdTag_Price As Integer = 5
    Dim GrdTag_Amt As Integer = 6
    Dim GrdTag_DueDate As Integer = 7
    Dim GrdTag_Process As Integer = 8
    Dim GrdTag_JobCardNo As Integer = 9
    Dim GrdTag_Param1 As Integer = 10
    Dim GrdTag_Param2 As Integer = 11
    Dim GrdTag_Param3 As Integer = 12
    Dim GrdTag_Param4 As Integer = 13
    Dim GrdTag_Param5 As Integer = 14
    Dim GrdTag_BCN As Integer = 15
    Dim GrdTag_LotNo As Integer = 16
    Dim GrdTag_TrackId As Integer = 17
    Dim GrdTag_AQ As Integer = 18
    Dim GrdTag_SQ As Integer = 19
    Dim GrdTag_Party As Integer = 20

    Dim Item_ConFAU As Integer = 21
    Dim Item_ConFTypeAU As Integer = 22
    Dim Item_ConFSU As Integer = 23
    Dim Item_ConFTypeSU As Integer = 24
    Dim Item_ConType As Integer = 25

    Dim GrdTag_RefCode As Integer = 26
    Dim GrdTag_ItemGrp As Integer = 27
    Dim GrdTag_MU As Integer = 28
    Dim GrdTag_AU As Integer = 29
    Dim GrdTag_SU As Integer = 30
    Dim GrdTag_EnbleParam As Integer = 31
    Dim GrdTag_ColmIndex As Integer = 32

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is disposed even if releasing the components throws.
        Try
            ' components stays Nothing unless designer code assigns it, and it is released only on
            ' an explicit dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
