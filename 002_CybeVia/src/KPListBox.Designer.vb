' Designer piece of KPListBox: the search box over its pick list, and the events it hands to the host form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KPListBox
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
        AddHandler TextBox1.KeyDown, AddressOf TextBox1_KeyDown
        AddHandler TextBox1.GotFocus, AddressOf TextBox1_GotFocus
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblMasterInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(215, 22)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ListBox1.Location = New System.Drawing.Point(0, 22)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(215, 114)
        Me.ListBox1.TabStop = False
        Me.ListBox1.Visible = False
        Me.ListBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblMasterInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMasterInfo.Location = New System.Drawing.Point(0, 142)
        Me.lblMasterInfo.Name = "lblMasterInfo"
        Me.lblMasterInfo.Size = New System.Drawing.Size(215, 58)
        Me.lblMasterInfo.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblMasterInfo)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "KPListBox"
        Me.Size = New System.Drawing.Size(215, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    Public Delegate Sub Text_KeyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_KeyDown As Text_KeyDownEventHandler
    Public Event Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TextLostFocus_Validate(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent Text_Change(sender, e)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        RaiseEvent Text_KeyPress(sender, e)
        SpaceDown = False
        If TextListLocked = TextListLocked.LockTrue Then e.Handled = True : Exit Sub
        If e.KeyChar = ChrW(13) Then
            ' Enter takes the highlighted list entry, closes the list and validates the box (as KPListBoxText does).
            e.Handled = True
            If ListBox1.Visible And ListBox1.SelectedIndex >= 0 Then TextBox1.Text = ListBox1.Text
            HideList()
            ValidTextbox = True
            RaiseEvent Text_Validate(sender, e)
            If StopValidListAfterEnter Then StopValidListAfterEnter = False Else SendKeys.Send("{TAB}")
        ElseIf Not Char.IsControl(e.KeyChar) Or e.KeyChar = ChrW(8) Then
            ' Typing moves the list to the first entry starting with the text typed so far. Save in a
            ' search key (free text), typing opens the list and a key that no entry follows is
            ' refused, so Enter takes an entry and the box keeps no fragment; a space passes, as the
            ' forms seed a box with the key typed and send a space and a backspace to open its list.
            Dim PickOnly As Boolean = myListLoadType <> ListLoadType.AccountSearchKey And myListLoadType <> ListLoadType.ContactSearchKey
            If e.KeyChar <> ChrW(8) Then
                Dim I As Integer = ListBox1.FindString(Mid(TextBox1.Text, 1, TextBox1.SelectionStart) & e.KeyChar)
                If I >= 0 Then ListBox1.SelectedIndex = I Else e.Handled = PickOnly And ListBox1.Items.Count > 0 And e.KeyChar <> " "c
            End If
            If PickOnly And Not ListBox1.Visible Then
                ListBox1.Visible = True
                If Me.Height < 142 Then MasterListSetting()
            End If
        End If
    End Sub

    ' As KPTextBox: an Alt+letter is the form's command (Mono sends it on as WM_SYSCHAR), never an entry typed.
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Return MyBase.ProcessKeyPreview(m) OrElse m.Msg = &H106
    End Function

    Private Sub KPListBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        HideList()
        ' Leaving without Enter (a pick with the mouse, a click elsewhere) still lets the host check what the box holds, as KPListBoxText does.
        If Not ValidTextbox Then RaiseEvent TextLostFocus_Validate(sender, e)
        TextBox1.BackColor = Color.White
    End Sub

    Private Sub ListBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseClick
        ' A click picks the entry and returns to the box, where Enter validates it.
        If ListBox1.SelectedIndex >= 0 Then TextBox1.Text = ListBox1.Text
        TextBox1.Focus()
    End Sub

    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDown
        ' As KPListBoxText: no mouse capture is kept for a click whose button came up during the focus handlers.
        If Control.MouseButtons = MouseButtons.None Then TextBox1.Capture = False
        ' The click that gave the focus placed the caret: the box is typed over, as one reached by Enter. A button already
        ' up came up while the box left ran DoEvents (Bill By Bill's Leave), before GotFocus could see the click.
        If ClickFocus Or Control.MouseButtons = MouseButtons.None Then ClickFocus = False : TextBox1.SelectAll()
    End Sub
    Private Sub HideList()
        ListBox1.Visible = False : lblMasterInfo.Visible = False
        Me.Height = TextBox1.Height + 2
    End Sub

End Class
