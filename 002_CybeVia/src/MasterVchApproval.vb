' Defines a borderless form for editing voucher approval settings: a grid, three hidden
' default-list controls and a hidden series list, Save and Quit buttons, and a red note about the
' super user. The integer fields give the grid's column positions. Because KeyPreview is set, the
' form sees keys before the focused control does. Escape asks for confirmation through the shared
' frmMsgYesNo dialog and the YesNoClick value before it closes the form. Save shortcuts go through
' the Save button's click handler.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed if disposing the component list
        ' throws.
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.ListType = New CybeVia.KPListDefault()
        Me.lstYN = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.ListCondition = New CybeVia.KPListDefault()
        Me.listVchSeries = New CybeVia.KPListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(922, 526)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1021, 526)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(422, 150)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(95, 24)
        Me.ListType.TabIndex = 0
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'lstYN
        '
        Me.lstYN.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstYN.ListLoadType = ListLoadType.AccCategory
        Me.lstYN.Location = New System.Drawing.Point(422, 210)
        Me.lstYN.Name = "lstYN"
        Me.lstYN.Size = New System.Drawing.Size(95, 24)
        Me.lstYN.TabIndex = 0
        Me.lstYN.TextControl = ""
        Me.lstYN.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstYN.TextListHeight = 114
        Me.lstYN.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 37)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1105, 481)
        Me.KpGridW1.TabIndex = 0
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15354
        Me.KpBackScreen1.TabStop = False
        '
        'ListCondition
        '
        Me.ListCondition.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCondition.ListLoadType = ListLoadType.AccCategory
        Me.ListCondition.Location = New System.Drawing.Point(422, 180)
        Me.ListCondition.Name = "ListCondition"
        Me.ListCondition.Size = New System.Drawing.Size(95, 24)
        Me.ListCondition.TabIndex = 0
        Me.ListCondition.TextControl = ""
        Me.ListCondition.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListCondition.TextListHeight = 114
        Me.ListCondition.Visible = False
        '
        'listVchSeries
        '
        Me.listVchSeries.BlockMasterType_CodeAllocate = 0
        Me.listVchSeries.ListBinMC_CodeAllocate = 201
        Me.listVchSeries.ListLoadType = ListLoadType.AccCategory
        Me.listVchSeries.ListParameterGrpCode_CodeAllocate = -1
        Me.listVchSeries.ListTextCategoryType = TextCategoryType.Category1
        Me.listVchSeries.ListTextSeriesType = TextSeriesType.AllSeries
        Me.listVchSeries.Location = New System.Drawing.Point(422, 241)
        Me.listVchSeries.Name = "listVchSeries"
        Me.listVchSeries.Size = New System.Drawing.Size(211, 24)
        Me.listVchSeries.TabIndex = 0
        Me.listVchSeries.TextControl = ""
        Me.listVchSeries.TextGridListName = ""
        Me.listVchSeries.TextListBefore = ""
        Me.listVchSeries.TextListHeight = 114
        Me.listVchSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.listVchSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.listVchSeries.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(12, 530)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(382, 16)
        Me.Label1.TabIndex = 15355
        Me.Label1.Text = "( Note : Super User Will Be Auto Selected For All Configuration )"
        '
        'MasterVchApproval
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1378, 718)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.listVchSeries)
        Me.Controls.Add(Me.ListCondition)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.ListType)
        Me.Controls.Add(Me.lstYN)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "MasterVchApproval"
        Me.ShowInTaskbar = False
        Me.Text = "MasterVchApproval"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lstYN As CybeVia.KPListDefault
    Friend WithEvents ListType As CybeVia.KPListDefault
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents ListCondition As CybeVia.KPListDefault
    Friend WithEvents listVchSeries As CybeVia.KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Public MasterVchApprovalType As Integer

    ''' <summary>
    ''' Grid column indexes run from 0 to 21, so Grd_Tag_ColumnCount (22) is one more than the last
    ''' index.
    ''' </summary>
    Dim Grd_Tag_MasterVchType As Integer = 0, Grd_Tag_VoucherSeries As Integer = 1, Grd_Tag_Config As Integer = 2, Grd_Tag_Config1 As Integer = 3
    Dim Grd_Tag_VerReq As Integer = 4, Grd_Tag_VerUser As Integer = 5, Grd_Tag_VerUserCode As Integer = 6
    Dim Grd_Tag_ApprReq As Integer = 7, Grd_Tag_ApprUser As Integer = 8, Grd_Tag_ApprUserCode As Integer = 9
    Dim Grd_Tag_AllowTran As Integer = 10, Grd_Tag_AllowPrinting As Integer = 11, Grd_Tag_PostUnAppVch As Integer = 12
    Dim Grd_Tag_AllowCondition As Integer = 13, Grd_Tag_Condition1 As Integer = 14, Grd_Tag_Condition1Having1 As Integer = 15, Grd_Tag_Condition1Having2 As Integer = 16
    Dim Grd_Tag_JoinYN As Integer = 17, Grd_Tag_ORAnd As Integer = 18, Grd_Tag_Condition2 As Integer = 19, Grd_Tag_Condition2Having1 As Integer = 20, Grd_Tag_Condition2Having2 As Integer = 21
    Dim Grd_Tag_ColumnCount As Integer = 22

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MasterVchApproval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset first so that it stays 0, meaning stay open, unless the dialog
            ' changes it.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog()
            ' ShowDialog hides the dialog on close instead of disposing it, so it is disposed
            ' here.
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
