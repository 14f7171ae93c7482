' Shows a pick list of one kind of master record and returns the name the user chooses. The caller
' sets NewMasterType before the form loads. Load sizes and colours the form and turns that number
' into the list type of txtMasteName. Alt+S, F2, Enter in the name box or the Select button all go
' through cmdSelect_Click, which leaves the chosen name in the shared Master_F4List and closes the
' form. Quit asks for confirmation through frmMsgYesNo first.
Imports System
Imports System.Windows.Forms.SendKeys
Public Class frmMasterF4List
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it only once. A number with no
    ''' matching branch leaves txtMasteName's list type unchanged.
    ''' </summary>
    Public NewMasterType As Integer
    Private Sub frmMasterF4List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'close screen on pressing escape
        If (e.KeyCode = Keys.Escape) Then Call Me.Close()

        'Select Grid Name
        If e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            ' And binds tighter than Or, so this runs for Alt+S or for F2 on its own. Both reuse
            ' the button handler, including its Enabled guard.
            cmdSelect_Click(sender, e)

        End If
    End Sub

    Private Sub frmMasterF4List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' The form spans the full screen width and the screen height less 112, placed 22 pixels
        ' from the top.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = ColorModule.Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = ColorModule.Default_Form_BackScreen
        Me.BackColor = ColorModule.Default_Form_BackScreen

        ' Each branch sets one list type and exits at once. For example, 6 loads the Item list and
        ' 5 the Item Group list. Codes 2 and 99998 share the same comment but pick different
        ' types, Account and AccountSalePurchase.
        If NewMasterType = 2 Then ' Customer/Supplier List
            txtMasteName.ListLoadType = ListLoadType.Account
            Exit Sub
        ElseIf NewMasterType = 99998 Then ' Customer/Supplier List
            txtMasteName.ListLoadType = ListLoadType.AccountSalePurchase
            Exit Sub
        ElseIf NewMasterType = 1 Then 'Customer/Supplier Group List
            txtMasteName.ListLoadType = ListLoadType.AccountGrp
            Exit Sub
        ElseIf NewMasterType = 6 Then 'Item List
            txtMasteName.ListLoadType = ListLoadType.Item
            Exit Sub
        ElseIf NewMasterType = 5 Then 'Item Group List
            txtMasteName.ListLoadType = ListLoadType.ItemGrp
            Exit Sub
        ElseIf NewMasterType = 11 Then 'MC List
            txtMasteName.ListLoadType = ListLoadType.MC
            Exit Sub
        ElseIf NewMasterType = 10 Then 'MC Group List
            txtMasteName.ListLoadType = ListLoadType.MCGrp
            Exit Sub

        ElseIf NewMasterType = 8 Then 'Unit List
            txtMasteName.ListLoadType = ListLoadType.Unit
            Exit Sub
        ElseIf NewMasterType = 16 Then 'Unit Cover List
            txtMasteName.ListLoadType = ListLoadType.UnitCover
            Exit Sub

        ElseIf NewMasterType = 9 Then 'Bill Sundry List
            txtMasteName.ListLoadType = ListLoadType.BSundry
            Exit Sub

        ElseIf NewMasterType = 13 Then 'sale Type List
            txtMasteName.ListLoadType = ListLoadType.Sale_Type
            Exit Sub
        ElseIf NewMasterType = 109 Then 'Contact List
            txtMasteName.ListLoadType = ListLoadType.Contact
            Exit Sub
        ElseIf NewMasterType = 110 Then 'Contact Group List
            txtMasteName.ListLoadType = ListLoadType.ContactGrp
            Exit Sub

        ElseIf NewMasterType = 14 Then 'Purchase Type List
            txtMasteName.ListLoadType = ListLoadType.Purc_Type
            Exit Sub

        ElseIf NewMasterType = 19 Then 'Sales Man List
            txtMasteName.ListLoadType = ListLoadType.SalesMan
            Exit Sub
        ElseIf NewMasterType = 25 Then 'tax Category List
            txtMasteName.ListLoadType = ListLoadType.TaxCategory
            Exit Sub
        ElseIf NewMasterType = 30 Then 'Discount Structure List
            txtMasteName.ListLoadType = ListLoadType.DiscountStruct
            Exit Sub
        ElseIf NewMasterType = 31 Then 'Markup Structure List
            txtMasteName.ListLoadType = ListLoadType.MarkupStruct
            Exit Sub
        ElseIf NewMasterType = 101 Then
            txtMasteName.ListLoadType = ListLoadType.AccCategory
            Exit Sub
        ElseIf NewMasterType = 113 Then
            txtMasteName.ListLoadType = ListLoadType.AccGrpCategory
            Exit Sub
        ElseIf NewMasterType = 103 Then
            txtMasteName.ListLoadType = ListLoadType.ItemCategory1
            Exit Sub
        ElseIf NewMasterType = 102 Then
            txtMasteName.ListLoadType = ListLoadType.ItemGrpCategory
            Exit Sub
        ElseIf NewMasterType = 99999 Then 'User Name List
            txtMasteName.ListLoadType = ListLoadType.UserNames
            Exit Sub

        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Cleared before the dialog opens. If it is still 0 after the dialog closes, the form
        ' stays open; any other value closes it.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance means the next use of frmMsgYesNo starts from a new form.
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Then

        Else
            Call Me.Close()
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' Blocks a second selection while one is already running. Key presses can call this
        ' handler directly even when the button is disabled.
        If cmdSelect.Enabled = False Then Exit Sub
        cmdSelect.Enabled = False
        cmdQuit.Enabled = False
        ' When nothing is typed, the highlighted list entry is used. If both are empty,
        ' Master_F4List ends up as an empty string.
        If txtMasteName.TextBox1.Text = "" Then
            txtMasteName.TextBox1.Text = txtMasteName.ListBox1.Text
        End If
        ' This shared variable is the form's only result. It is written before Close so that it is
        ' ready once the form goes away.
        Master_F4List = txtMasteName.TextBox1.Text

        ' The buttons and the list are restored before closing, so the form is left in a usable
        ' state.
        cmdSelect.Enabled = True
        cmdQuit.Enabled = True
        txtMasteName.ListBox1.Visible = True
        txtMasteName.Height = 400
        'Shut Screen
        Me.Close()
    End Sub

    Private Sub txtMasteName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMasteName.Text_KeyDown
        'Shift focus to next object if enter key is pressed
        If (e.KeyCode = Keys.Enter) Then

            ' SendKeys.Send queues a Shift+Tab to move focus back, and the Enter key itself is
            ' suppressed.
            System.Windows.Forms.SendKeys.Send("+{TAB}")
            e.Handled = True
            e.SuppressKeyPress = True
            ' Unlike the Select button, Enter always replaces any typed text with the highlighted
            ' list entry before selecting.
            txtMasteName.TextBox1.Text = txtMasteName.ListBox1.Text
            cmdSelect_Click(sender, e)
        End If
    End Sub


End Class
