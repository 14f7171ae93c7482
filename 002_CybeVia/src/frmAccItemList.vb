' A borderless form that lists either account or item master records in a detail-view ListView. On
' first activation it loads accounts when Mastertype is 2 and items otherwise. Escape closes the
' form, and Alt+E or Ctrl+E opens the export dialog, then exports to Excel or CSV according to
' FormatType. A helper turns a column number from 1 to 52 into its spreadsheet letter.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccItemList
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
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
        Me.MastList = New System.Windows.Forms.ListView()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(3, 29)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1125, 540)
        Me.MastList.TabIndex = 4
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 3
        Me.KpBackScreen1.TabStop = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 586)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(199, 37)
        Me.Button6.TabIndex = 15232
        Me.Button6.Text = "Select Fields"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'frmAccItemList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 696)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccItemList"
        Me.ShowInTaskbar = False
        Me.Text = "frmAccItemList"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Button6 As System.Windows.Forms.Button

    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    ''' <summary>
    ''' Activated fires each time the form regains focus, so this flag limits the master load to the
    ''' first activation.
    ''' </summary>
    Dim firsttimeActivate As Boolean

    ''' <summary>
    ''' Set by the caller before the form is shown. A value of 2 selects the account master, and any
    ''' other value, including the default 0, selects the item master.
    ''' </summary>
    Public Mastertype As Integer

    Private Sub frmAccItemList_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If firsttimeActivate = True Then Exit Sub
        firsttimeActivate = True
        ' Lets pending paint messages run so the form appears before the load starts.
        Application.DoEvents()
        If Mastertype = 2 Then
            Call LoadAccMaster()
        Else
            Call LoadItemMaster()
        End If
    End Sub

    Private Sub frmAccItemList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' And binds tighter than Or, so this reads as (Alt and E) or (Control and E).
        If e.Alt And e.KeyCode = Keys.E Or e.Control And e.KeyCode = Keys.E Then
            ' The export path is a backslash, the title shown on the back screen, a space and
            ' today's date as dd-MM-yyyy.
            frmExport.FilePath = "\" & KpBackScreen1.lblTitle.Text & " " & Format(Now, "dd-MM-yyyy")
            frmExport.ShowDialog()
            frmExport.Dispose()
            ' The choice is read only after the dialog closes. A YesNoClick of 0 cancels, and a
            ' FormatType other than Excel or CSV exports nothing.
            If FormatType = "Excel" Then
                If CompInfo.YesNoClick = 0 Then Exit Sub
                Call ExportXls()
            ElseIf FormatType = "CSV" Then
                If CompInfo.YesNoClick = 0 Then Exit Sub
                Call ExportCSVFile()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps 1 to "A" through 26 to "Z", then 27 to "AA" through 52 to "AZ"; for example, 28 becomes
    ''' "AB". A value outside 1 to 52, or one with a fraction, matches no test and returns "".
    ''' </summary>
    Private Function coulmnname(ByVal tmpno As Double) As String
        Dim tmpcolumnname As String = ""
        If tmpno = 1 Then tmpcolumnname = "A" Else If tmpno = 2 Then tmpcolumnname = "B" Else If tmpno = 3 Then tmpcolumnname = "C" Else If tmpno = 4 Then tmpcolumnname = "D" Else If tmpno = 5 Then tmpcolumnname = "E" Else If tmpno = 6 Then tmpcolumnname = "F"
        If tmpno = 7 Then tmpcolumnname = "G" Else If tmpno = 8 Then tmpcolumnname = "H" Else If tmpno = 9 Then tmpcolumnname = "I" Else If tmpno = 10 Then tmpcolumnname = "J" Else If tmpno = 11 Then tmpcolumnname = "K" Else If tmpno = 12 Then tmpcolumnname = "L"
        If tmpno = 13 Then tmpcolumnname = "M" Else If tmpno = 14 Then tmpcolumnname = "N" Else If tmpno = 15 Then tmpcolumnname = "O" Else If tmpno = 16 Then tmpcolumnname = "P" Else If tmpno = 17 Then tmpcolumnname = "Q" Else If tmpno = 18 Then tmpcolumnname = "R"
        If tmpno = 19 Then tmpcolumnname = "S" Else If tmpno = 20 Then tmpcolumnname = "T" Else If tmpno = 21 Then tmpcolumnname = "U" Else If tmpno = 22 Then tmpcolumnname = "V" Else If tmpno = 23 Then tmpcolumnname = "W" Else If tmpno = 24 Then tmpcolumnname = "X"
        If tmpno = 25 Then tmpcolumnname = "Y" Else If tmpno = 26 Then tmpcolumnname = "Z" Else If tmpno = 27 Then tmpcolumnname = "AA" Else If tmpno = 28 Then tmpcolumnname = "AB" Else If tmpno = 29 Then tmpcolumnname = "AC" Else If tmpno = 30 Then tmpcolumnname = "AD"
        If tmpno = 31 Then tmpcolumnname = "AE" Else If tmpno = 32 Then tmpcolumnname = "AF" Else If tmpno = 33 Then tmpcolumnname = "AG" Else If tmpno = 34 Then tmpcolumnname = "AH" Else If tmpno = 35 Then tmpcolumnname = "AI" Else If tmpno = 36 Then tmpcolumnname = "AJ"
        If tmpno = 37 Then tmpcolumnname = "AK" Else If tmpno = 38 Then tmpcolumnname = "AL" Else If tmpno = 39 Then tmpcolumnname = "AM" Else If tmpno = 40 Then tmpcolumnname = "AN" Else If tmpno = 41 Then tmpcolumnname = "AO" Else If tmpno = 42 Then tmpcolumnname = "AP"
        If tmpno = 43 Then tmpcolumnname = "AQ" Else If tmpno = 44 Then tmpcolumnname = "AR" Else If tmpno = 45 Then tmpcolumnname = "AS" Else If tmpno = 46 Then tmpcolumnname = "AT" Else If tmpno = 47 Then tmpcolumnname = "AU" Else If tmpno = 48 Then tmpcolumnname = "AV"
        If tmpno = 49 Then tmpcolumnname = "AW" Else If tmpno = 50 Then tmpcolumnname = "AX" Else If tmpno = 51 Then tmpcolumnname = "AY" Else If tmpno = 52 Then tmpcolumnname = "AZ"
        coulmnname = tmpcolumnname
    End Function


End Class
