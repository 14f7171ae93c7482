' Administration > Bulk Updation > Master Bulk updation/Modifcation: picks the items a bulk run changes, as the HSN
' update utility picks them (ALL, ONE item, an item GROUP, or SELECTED items through frmSelectMaster), and opens
' frmBulkItemFeature with that range in tmpfiltertype and the item name, group name or the selected codes in tmpfilterNmae.
Public Class frmBulkItemFeatureUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The back screen fills the form, and New places every other control on it.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As New KPBackScreen With {.Dock = DockStyle.Fill}
    Friend WithEvents Label1 As New Label With {.Text = "Item Range", .Location = New Point(40, 60), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents txtItemRange As New KPListDefault With {.Location = New Point(150, 57), .Size = New Size(200, 27), .TextListHeight = 114}
    Friend WithEvents Label2 As New Label With {.Text = "Item", .Location = New Point(40, 95), .AutoSize = True, .BackColor = Color.Transparent, .Enabled = False}
    ''' <summary>
    ''' Hidden until the range is ONE; the range's text change shows it.
    ''' </summary>
    Friend WithEvents txtOneItem As New KPListBox With {.Location = New Point(150, 92), .Size = New Size(300, 27), .ListLoadType = ListLoadType.Item, .Visible = False}
    Friend WithEvents Label3 As New Label With {.Text = "Item Group", .Location = New Point(40, 130), .AutoSize = True, .BackColor = Color.Transparent, .Enabled = False}
    ''' <summary>
    ''' Hidden until the range is GROUP.
    ''' </summary>
    Friend WithEvents txtItemGrp As New KPListBox With {.Location = New Point(150, 127), .Size = New Size(300, 27), .ListLoadType = ListLoadType.ItemGrp, .Visible = False}
    Friend WithEvents cmdOk As New Button With {.Text = "&Ok", .Location = New Point(150, 265), .Width = 80}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .Location = New Point(240, 265), .Width = 80}

    ''' <summary>
    ''' Borderless and placed by Load. KeyPreview lets the form's KeyDown see Esc and F2 whichever
    ''' control has focus.
    ''' </summary>
    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.KeyPreview = True
        Me.Controls.Add(KpBackScreen1)
        For Each c As Control In New Control() {Label1, txtItemRange, Label2, txtOneItem, Label3, txtItemGrp, cmdOk, cmdCancel}
            ' Each control is moved onto the back screen and brought to the front, so none is
            ' hidden under it.
            KpBackScreen1.Controls.Add(c) : c.BringToFront()
        Next
    End Sub

    Private Sub frmBulkItemFeatureUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' A full screen below the menu bar, as the list filter's, so the frame shows its title and keys.
        Me.Height = CompInfo.ScreenHeight - 112
        ' The form spans the screen width from the left edge.
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.lblTitle.Text = "Master Bulk Updation"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit" : KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Text = "F2 - OK" : KpBackScreen1.lbl_Short3.Visible = True
        txtItemRange.ListBox1.Items.Add("ALL")
        txtItemRange.ListBox1.Items.Add("ONE")
        txtItemRange.ListBox1.Items.Add("GROUP")
        txtItemRange.ListBox1.Items.Add("SELECTED")
        ' ALL is set in both the list and the text, so the text matches the selection from the
        ' start.
        txtItemRange.ListBox1.Text = "ALL"
        txtItemRange.TextBox1.Text = "ALL"
        ' A selection left from another screen is not this run's.
        TempSelectedItem = ""
    End Sub

    Private Sub frmBulkItemFeatureUpdate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 runs the same checks as the Ok button.
        If e.KeyCode = Keys.F2 Then cmdOk_Click(sender, e)
    End Sub

    Private Sub txtItemRange_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemRange.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter takes the list's highlighted entry as the range. The text change that follows
            ' shows or hides the item and group boxes.
            txtItemRange.TextBox1.Text = txtItemRange.ListBox1.Text
            If txtItemRange.TextBox1.Text = "SELECTED" Then
                ' SELECTED opens the picker at once with master code 6 (the same code Ok uses).
                ' Focus then goes to Ok.
                EnterKey_NotValid = True
                frmSelectMaster.tmpmastercode = 6
                frmSelectMaster.ShowDialog(Me)
                frmSelectMaster.Dispose()
                cmdOk.Focus()
            End If
        End If
    End Sub

    Private Sub txtItemRange_Text_Change(sender As Object, e As EventArgs) Handles txtItemRange.Text_Change
        ' Only ONE shows the item box and only GROUP the group box; any other range shows neither,
        ' and each label is enabled with its box.
        txtOneItem.Visible = txtItemRange.TextBox1.Text = "ONE" : Label2.Enabled = txtOneItem.Visible
        txtItemGrp.Visible = txtItemRange.TextBox1.Text = "GROUP" : Label3.Enabled = txtItemGrp.Visible
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' Only the box the range shows is checked. The message names the item or the group by
        ' which box is visible.
        If (txtOneItem.Visible And Len(txtOneItem.TextBox1.Text) <= 0) Or (txtItemGrp.Visible And Len(txtItemGrp.TextBox1.Text) <= 0) Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "ERROR ! "
            frmMsgOk.lblMsg.Text = If(txtOneItem.Visible, "Name Not be Empty ", "Group Not be Empty ")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' SELECTED with nothing picked yet opens the picker here too. The run then goes on with
        ' whatever TempSelectedItem holds when it closes.
        If txtItemRange.TextBox1.Text = "SELECTED" And Len(TempSelectedItem) = 0 Then
            frmSelectMaster.tmpmastercode = 6
            frmSelectMaster.ShowDialog(Me)
            frmSelectMaster.Dispose()
        End If
        Dim frms As New frmBulkItemFeature
        frms.tmpfiltertype = txtItemRange.TextBox1.Text
        ' ONE hands on the item name and GROUP the group name; every other range hands on
        ' TempSelectedItem. Under ALL that is empty unless a SELECTED pick was made earlier on
        ' this screen.
        frms.tmpfilterNmae = If(txtItemRange.TextBox1.Text = "ONE", txtOneItem.TextBox1.Text, If(txtItemRange.TextBox1.Text = "GROUP", txtItemGrp.TextBox1.Text, TempSelectedItem))
        ' This form is hidden while the bulk form runs under the same owner, and closes once that
        ' form is done.
        Me.Hide()
        frms.ShowDialog(Me.Owner)
        frms.Dispose()
        Me.Close()
    End Sub
End Class
