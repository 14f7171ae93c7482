' Shows a production planning grid whose layout depends on which report opened it. Load sizes the
' form to the screen, colors the backing screen and gives the grid 39 columns, all hidden at
' first. The first Activated event then calls one of five layout loaders chosen by ReportId.
' Keyboard shortcuts either close the form after a yes/no prompt or route to the create button's
' handler. Callers must set ReportId and ReportFilters before showing the form, because Load reads
' ReportFilters(11) and Activated reads ReportId.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(748, 605)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(522, 605)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(221, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "F4 - Create"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(327, 116)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(10, 31)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1116, 567)
        Me.KpGridW1.TabIndex = 0
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15041
        Me.KpBackScreen1.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(227, 608)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(231, 16)
        Me.lblStatus.TabIndex = 15515
        Me.lblStatus.Text = "Generating Workorder 1 Out Of 1"
        Me.lblStatus.Visible = False
        '
        'frmProductionPlanning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1287, 715)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmProductionPlanning"
        Me.ShowInTaskbar = False
        Me.Text = "z"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label

    Private getBal As GALRAZO.MasterService.udtStkBalance
    Private getBalParmeter As GALRAZO.MasterService.udtParameterStkBalance


    ''' <summary>
    ''' Filled by the caller before the form loads. It must hold at least twelve entries, or the
    ''' ArrayList indexer in Load throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReportFilters As New ArrayList
    ''' <summary>
    ''' Each GrdTag_ field is a fixed grid column index, from 0 to 38. The grid code should use
    ''' these names instead of literal numbers.
    ''' </summary>
    Private GrdTag_Item As Integer = 0
    Private GrdTag_MC As Integer = 1
    Private GrdTag_Param1 As Integer = 2
    Private GrdTag_Param2 As Integer = 3
    Private GrdTag_Param3 As Integer = 4
    Private GrdTag_Param4 As Integer = 5
    Private GrdTag_Param5 As Integer = 6
    Private GrdTag_RefNo As Integer = 7
    Private GrdTag_VchNo As Integer = 8
    Private GrdTag_Date As Integer = 9
    Private GrdTag_Party As Integer = 10
    Private GrdTag_Order_CrLevel As Integer = 11
    Private GrdTag_ActualStock As Integer = 12
    Private GrdTag_PendingProdOrder As Integer = 13
    Private GrdTag_PendingWorkOrder As Integer = 14
    Private GrdTag_PendingIndent As Integer = 15
    Private GrdTag_PendingPurReq As Integer = 16
    Private GrdTag_PendingPurOrder As Integer = 17
    Private GrdTag_PendingSaleOrder As Integer = 18
    Private GrdTag_EffectiveStock As Integer = 19
    Private GrdTag_BookStock As Integer = 20
    Private GrdTag_Defficiency As Integer = 21
    Private GrdTag_General As Integer = 22
    Private GrdTag_ItemCode As Integer = 23
    Private GrdTag_ParentGrpCode As Integer = 24
    Private GrdTag_PartyCode As Integer = 25
    Private GrdTag_MCCode As Integer = 26
    Private GrdTag_P1 As Integer = 27
    Private GrdTag_P2 As Integer = 28
    Private GrdTag_P3 As Integer = 29
    Private GrdTag_P4 As Integer = 30
    Private GrdTag_P5 As Integer = 31
    Private GrdTag_RefCode As Integer = 32
    Private GrdTag_Vchcode As Integer = 33
    Private GrdTag_ItemSrNo As Integer = 34
    Private GrdTag_ParamSrNo As Integer = 35
    Private GrdTag_PartyCode1 As Integer = 36
    Private GrdTag_Parentgrp As Integer = 37
    Private GrdTag_BinCode As Integer = 38
    ''' <summary>
    ''' This equals the column count rather than a column index, so setting ColumnCount to it
    ''' creates exactly columns 0 through 38.
    ''' </summary>
    Private GrdTagColumn As Integer = 39

    ''' <summary>
    ''' Selects the grid layout in Activated. A value matching none of the five names leaves every
    ''' column hidden.
    ''' </summary>
    Public ReportId As String

    ''' <summary>
    ''' Load resets this flag, and Activated sets it on its first run, so the layout loader runs
    ''' once per load.
    ''' </summary>
    Private firstactive As Boolean

    ''' <summary>
    ''' Activated fires every time the form regains focus. The layout is built here, not in Load,
    ''' and the guard below stops it from being rebuilt.
    ''' </summary>
    Private Sub frmProductionPlanning_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If firstactive Then Exit Sub
        firstactive = True

        If ReportId = "SaleOrderDPlann" Then
            loadMakeToOrder_GridSetting()
        ElseIf ReportId = "MaketoStockItemWise" Then
            loadMakeToStockItemWise_GridSetting()
        ElseIf ReportId = "MaketoStockParamWise" Then
            loadMakeToStockParameter_GridSetting()
        ElseIf ReportId = "CriticalLevelBasedItemWise" Then
            loadCrLevelItemWise_GridSetting()
        ElseIf ReportId = "CriticalLevelBasedParamWise" Then
            loadCrLevelParamWise_GridSetting()
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is set on the form, so these keys reach it even while the grid or another control
    ''' has focus.
    ''' </summary>
    Private Sub frmProductionPlanning_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The flag is reset before the dialog opens, so a yes left over from an earlier prompt
            ' cannot close this form. If it is still 0 after the dialog, the user declined.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to closing the planning sheet ?"
            frmMsgYesNo.ShowDialog()
            ' Disposing the default instance means the next access to frmMsgYesNo creates a fresh
            ' dialog.
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            Me.Close()
        End If
        ' Ctrl+S, Alt+S, F4 and F2 all do the same thing as clicking the create button.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F4) Or (e.KeyCode = Keys.F2) Then
            ' A disabled button also blocks its shortcuts, so keys cannot start creation while the
            ' button is off.
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)
            Exit Sub
        End If

    End Sub

    Private Sub frmProductionPlanning_Load(sender As Object, e As EventArgs) Handles Me.Load
        firstactive = False
        KpBackScreen1.frm = Me
        ' The form fills the screen width and leaves room above and below. On a 768-pixel-high
        ' screen it is 656 pixels tall, starting 22 pixels down.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Every column is created here and then hidden one by one below. Only the layout loader
        ' run from Activated decides what becomes visible.
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_VchNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Party).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Item).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ActualStock).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = False
        KpGridW1.Grid.Columns(GrdTag_EffectiveStock).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Defficiency).Visible = False
        KpGridW1.Grid.Columns(GrdTag_General).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParentGrpCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PartyCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_P1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_P2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_P3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_P4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_P5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Vchcode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSrNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParamSrNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_PartyCode1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Parentgrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False

        ' The create button's caption is completed from the twelfth filter entry, which is index
        ' 11.
        cmdSave.Text = "F4 - Create " & ReportFilters(11)
    End Sub
End Class
