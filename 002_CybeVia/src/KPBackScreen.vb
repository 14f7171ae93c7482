' Frames a screen: on load it sizes itself, its top bar, bottom bar and right-hand shortcut column
' from the screen size kept in CompInfo, then reparents its labels into those bars. The title bar
' and title label drag the host form held in frm, and lblClose closes it, so frm must be set, by
' the host or by Load, before either is used. Keys, the calculator label, the main-menu label and
' codes written into ShortcutUniverse open modal dialogs, each disposed once it returns. The 28
' shortcut labels only pass their clicks on through the ShortCutId event. All drag handlers share
' one flag and one pair of cursor offsets.
Imports System.Threading

''' <summary>
''' Frame control placed on each screen. The host assigns frm, the form the title bar drags and closes;
''' a host that doesn't gets the form the control is on.
''' </summary>
Public Class KPBackScreen

    ''' <summary>
    ''' Raised with the clicked shortcut label as sender, so a host that must tell the labels apart
    ''' has to inspect sender; this class's own handler for it does nothing.
    ''' </summary>
    Public Event ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub KPBackScreen_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Alt+F uses the default instance of frmShortCut; disposing it after ShowDialog returns
        ' means the next Alt+F gets a fresh default instance rather than a disposed one.
        If e.Alt = True And e.KeyCode = Keys.F Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog()
            frmShortCut.Dispose()
        End If

        If e.KeyCode = Keys.F10 Then

            frmCalculator.ShowDialog()
            frmCalculator.Dispose()

        End If

        ' Enter is swallowed unless tmptestEnter_ProcessComplete is True, and any key that gets
        ' through resets the flag to False. So setting the flag lets exactly one Enter pass: flag
        ' True, Enter goes to the Else branch and passes, flag becomes False, and the next Enter
        ' is suppressed again.
        If e.KeyCode = Keys.Enter And GlobalVariables.tmptestEnter_ProcessComplete = False Then
            e.SuppressKeyPress = True
            e.Handled = True

        Else
            GlobalVariables.tmptestEnter_ProcessComplete = False
        End If


    End Sub


    Private Sub KPBackScreen_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' UCase makes the comparison case-insensitive, so both lower and upper case reveal the
        ' four position-tuning controls used by the lblMovePos and txtMovePos handlers.
        If UCase(CompInfo.CurrentUser) = "Z" Then
            txtMovePos.Visible = True
            lblMovePos.Visible = True
            txtMovePosValue.Visible = True
            txtMovePosWidth.Visible = True
        End If
        Me.TabStop = False
        ' Needed before any drag or close, since those handlers dereference frm without a check.
        If frm Is Nothing Then frm = FindForm()
        ' Widths of 1280 or less are raised to 1280, so every width-derived position below assumes
        ' at least that width.
        If CompInfo.ScreenWidth <= 1280 Then
            CompInfo.ScreenWidth = 1280
        End If
        If CompInfo.ScreenHeight = 768 Then
            Me.Height = CompInfo.ScreenHeight - 110
        Else
            Me.Height = 100
        End If

        ' The final height comes from this block. Example: MainScreenHeight 900 gives ScreenHeight
        ' 900 + (900 - 783) = 1017, control Height 907, BottomGrp.Top 887 and LeftGrpBox.Height
        ' 937. Any MainScreenHeight up to 767 pins ScreenHeight at 768.
        If CompInfo.MainScreenHeight <= 767 Then
            CompInfo.ScreenHeight = 768
            Me.Height = CompInfo.ScreenHeight - 110
        Else
            CompInfo.ScreenHeight = CompInfo.MainScreenHeight + (CompInfo.MainScreenHeight - 783)
            Me.Height = CompInfo.ScreenHeight - 110
        End If

        Me.Width = CompInfo.ScreenWidth
        BackGroundScreen.Height = CompInfo.ScreenHeight - 110
        BackGroundScreen.Width = CompInfo.ScreenWidth

        BottomGrp.Top = CompInfo.ScreenHeight - 130
        BottomGrp.Width = CompInfo.ScreenWidth

        ProgBar.Top = BottomGrp.Top + 3
        ' Centres the progress bar. The division yields a Double that is rounded into Left; a
        ' width of 1366 and a bar of 300 give 533.
        ProgBar.Left = (Me.Width - ProgBar.Width) / 2

        ' After reparenting, Top and Left are measured inside BottomGrp, and the transparent back
        ' colour lets the group's background show through.
        lblCalculator.Parent = BottomGrp
        lblCalculator.Top = 0
        lblCalculator.Left = CompInfo.ScreenWidth - 140
        lblCalculator.BackColor = Color.Transparent

        TopGrpBox.Top = 0
        TopGrpBox.Width = CompInfo.ScreenWidth

        lblTitleSeries.Parent = TopGrpBox
        lblTitleSeries.Top = 0

        lblDateTime.Parent = BottomGrp
        lblDateTime.Top = 2
        lblDateTime.Left = CompInfo.ScreenWidth - 400
        lblDateTime.BackColor = Color.Transparent

        lblSaveQuit.Parent = BottomGrp
        lblSaveQuit.Top = 2

        lblRowColumn.Parent = BottomGrp
        lblRowColumn.Top = 2

        lblTitleItmGrp.Parent = TopGrpBox
        lblTitleItmGrp.Top = 0
        lblTitleItmGrp.Left = CompInfo.ScreenWidth - 400

        lblTitle.Parent = TopGrpBox
        lblTitle.BackColor = Color.Transparent
        lblTitle.Left = 0
        lblTitle.Top = 0
        lblTitle.Width = CompInfo.ScreenWidth - 140

        LeftGrpBox.Top = 0
        ' The shortcut column occupies the rightmost 140 pixels: at width 1366 it starts at 1226,
        ' the same Left used for lblCalculator.
        LeftGrpBox.Left = CompInfo.ScreenWidth - 140
        LeftGrpBox.Height = CompInfo.ScreenHeight - 80

        ' Close sits 20 pixels from the right edge and minimize 20 pixels left of close.
        lblClose.Top = 3
        lblClose.Left = CompInfo.ScreenWidth - 20

        lblMinimize.Top = 3
        lblMinimize.Left = lblClose.Left - 20

        ' Left stays 0 after the Parent change below, so every shortcut label lines up at
        ' LeftGrpBox's left edge.
        lblMainMenu.Left = 0
        lbl_Short1.Left = 0
        lbl_Short2.Left = 0
        lbl_Short3.Left = 0
        lbl_Short4.Left = 0
        lbl_Short5.Left = 0
        lbl_Short6.Left = 0
        lbl_Short7.Left = 0
        lbl_Short8.Left = 0
        lbl_Short9.Left = 0
        lbl_Short10.Left = 0
        lbl_Short11.Left = 0
        lbl_Short12.Left = 0
        lbl_Short13.Left = 0
        lbl_Short14.Left = 0
        lbl_Short15.Left = 0
        lbl_Short16.Left = 0
        lbl_Short17.Left = 0
        lbl_Short18.Left = 0
        lbl_Short19.Left = 0
        lbl_Short20.Left = 0
        lbl_Short21.Left = 0
        lbl_Short22.Left = 0
        lbl_Short23.Left = 0
        lbl_Short24.Left = 0
        lbl_Short25.Left = 0
        lbl_Short26.Left = 0
        lbl_Short27.Left = 0
        lbl_Short28.Left = 0


        lblMainMenu.Parent = LeftGrpBox
        lbl_Short1.Parent = LeftGrpBox
        lbl_Short2.Parent = LeftGrpBox
        lbl_Short3.Parent = LeftGrpBox
        lbl_Short4.Parent = LeftGrpBox
        lbl_Short5.Parent = LeftGrpBox
        lbl_Short6.Parent = LeftGrpBox
        lbl_Short7.Parent = LeftGrpBox
        lbl_Short8.Parent = LeftGrpBox
        lbl_Short9.Parent = LeftGrpBox
        lbl_Short10.Parent = LeftGrpBox
        lbl_Short11.Parent = LeftGrpBox
        lbl_Short12.Parent = LeftGrpBox
        lbl_Short13.Parent = LeftGrpBox
        lbl_Short14.Parent = LeftGrpBox
        lbl_Short15.Parent = LeftGrpBox
        lbl_Short16.Parent = LeftGrpBox
        lbl_Short17.Parent = LeftGrpBox
        lbl_Short18.Parent = LeftGrpBox
        lbl_Short19.Parent = LeftGrpBox
        lbl_Short20.Parent = LeftGrpBox
        lbl_Short21.Parent = LeftGrpBox
        lbl_Short22.Parent = LeftGrpBox
        lbl_Short23.Parent = LeftGrpBox
        lbl_Short24.Parent = LeftGrpBox
        lbl_Short25.Parent = LeftGrpBox
        lbl_Short26.Parent = LeftGrpBox
        lbl_Short27.Parent = LeftGrpBox
        lbl_Short28.Parent = LeftGrpBox

        ' The main-menu label is shown only while CompInfo.CurrentCompOpen is True.
        If CompInfo.CurrentCompOpen = False Then
            lblMainMenu.Visible = False
        Else
            lblMainMenu.Visible = True
        End If
    End Sub

    Private Sub TopGrpBox_Click(sender As Object, e As EventArgs) Handles TopGrpBox.Click

    End Sub
    ''' <summary>
    ''' Shared by every drag handler below. mousex and mousey hold the cursor's offset from the
    ''' dragged item's position at mouse-down, not a cursor position.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Public so the host can name the form to move and close; Load fills it only when it is still
    ''' Nothing.
    ''' </summary>
    Public frm As Form
    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseDown
        drag = True  'Sets drag to true
        ' Example: cursor at X 500 with the form's Left at 300 stores 200. Moving the cursor to
        ' 520 then sets Left to 320, so the form keeps its grip point under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - frm.Left  'Sets mousex to the x position of the mouse
        mousey = Windows.Forms.Cursor.Position.Y - frm.Top 'Sets mousey to the y position of the mouse
    End Sub
    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag Then
            frm.Top = Windows.Forms.Cursor.Position.Y - mousey   'Sets the y position of the form to the y position of the mouse
            frm.Left = Windows.Forms.Cursor.Position.X - mousex  'Sets the x position of the form to the x position of the mouse
        End If
    End Sub
    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False 'Sets drag false
    End Sub
    ''' <summary>
    ''' Offsets are taken against the label's parent-relative Left and Top while the cursor is in
    ''' screen coordinates. The difference stays constant during a drag, so the label still follows
    ''' the cursor.
    ''' </summary>
    Private Sub lblMovePos_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMovePos.MouseDown
        drag = True  'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - lblMovePos.Left  'Sets mousex to the x position of the mouse
        mousey = Windows.Forms.Cursor.Position.Y - lblMovePos.Top 'Sets mousey to the y position of the mouse
    End Sub
    Private Sub lblMovePos_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMovePos.MouseMove
        If drag Then
            lblMovePos.Top = Windows.Forms.Cursor.Position.Y - mousey
            lblMovePos.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' On release the label shows txtMovePosValue's text, lblCalculator reports its new position,
    ''' and its width comes from Val, which turns non-numeric text into 0.
    ''' </summary>
    Private Sub lblMovePos_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMovePos.MouseUp
        drag = False 'Sets drag false
        lblMovePos.Text = lblMovePos.Left & "  " & lblMovePos.Top
        lblMovePos.Text = txtMovePosValue.Text
        lblCalculator.Text = "L:" & lblMovePos.Left & " T:" & lblMovePos.Top
        lblMovePos.Width = Val(txtMovePosWidth.Text)
    End Sub

    Private Sub txtMovePos_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtMovePos.MouseDown
        drag = True  'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - txtMovePos.Left  'Sets mousex to the x position of the mouse
        mousey = Windows.Forms.Cursor.Position.Y - txtMovePos.Top 'Sets mousey to the y position of the mouse
    End Sub
    Private Sub txtMovePos_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtMovePos.MouseMove
        If drag Then
            txtMovePos.Top = Windows.Forms.Cursor.Position.Y - mousey
            txtMovePos.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' Same release steps as lblMovePos, applied to the text box.
    ''' </summary>
    Private Sub txtMovePos_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtMovePos.MouseUp
        drag = False 'Sets drag false
        txtMovePos.Text = txtMovePos.Left & "  " & txtMovePos.Top
        txtMovePos.Text = txtMovePosValue.Text
        txtMovePos.Width = Val(txtMovePosWidth.Text)
        lblCalculator.Text = "L:" & txtMovePos.Left & " T:" & txtMovePos.Top
    End Sub

    ''' <summary>
    ''' Repeats the title-bar drag so a press on the title label, which spans most of the top bar,
    ''' still moves frm.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - frm.Left  'Sets mousex to the x position of the mouse
        mousey = Windows.Forms.Cursor.Position.Y - frm.Top 'Sets mousey to the y position of the mouse
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            frm.Top = Windows.Forms.Cursor.Position.Y - mousey   'Sets the y position of the form to the y position of the mouse
            frm.Left = Windows.Forms.Cursor.Position.X - mousex  'Sets the x position of the form to the x position of the mouse
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitle.MouseUp
        drag = False 'Sets drag false

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        ' Mono validates a dialog's fields on Close (.NET does not): quitting leaves them unchecked.
        bValidateTextBox = False : frm.Close() : bValidateTextBox = True
    End Sub

    ''' <summary>
    ''' Rather than minimising only frm, this asks the Windows shell to toggle the desktop, which
    ''' minimises or restores all windows. The call is late-bound on a COM object.
    ''' </summary>
    Private Sub lblMinimize_Click(sender As System.Object, e As System.EventArgs) Handles lblMinimize.Click
        Dim shellObject As Object

        shellObject = CreateObject("Shell.Application")

        shellObject.ToggleDesktop()
        shellObject = Nothing

    End Sub

    Private Sub lblTitle_Click(sender As System.Object, e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Same default-instance pattern as F10: the calculator is disposed after it closes.
    ''' </summary>
    Private Sub lblCalculator_Click(sender As Object, e As EventArgs) Handles lblCalculator.Click

        frmCalculator.ShowDialog()
        frmCalculator.Dispose()

    End Sub

    ''' <summary>
    ''' One handler for all 28 shortcut labels; it only forwards the click, leaving the action to
    ''' whoever handles ShortCutId.
    ''' </summary>
    Private Sub lbl_Short1_Click(sender As System.Object, e As System.EventArgs) Handles lbl_Short1.Click, lbl_Short10.Click, lbl_Short11.Click, lbl_Short12.Click, lbl_Short13.Click, lbl_Short14.Click, lbl_Short15.Click, lbl_Short16.Click, lbl_Short17.Click, lbl_Short18.Click, lbl_Short19.Click, lbl_Short2.Click, lbl_Short20.Click, lbl_Short21.Click, lbl_Short22.Click, lbl_Short23.Click, lbl_Short24.Click, lbl_Short25.Click, lbl_Short27.Click, lbl_Short26.Click, lbl_Short28.Click, lbl_Short3.Click, lbl_Short4.Click, lbl_Short5.Click, lbl_Short6.Click, lbl_Short7.Click, lbl_Short8.Click, lbl_Short9.Click
        RaiseEvent ShortCutId(sender, e)
    End Sub

    ''' <summary>
    ''' Each tick hides the progress bar once it reaches 100 and refreshes the clock label.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If ProgBar.Value = 100 Then
            ProgBar.Visible = False
        End If

        Thread.Sleep(10)
        Application.DoEvents()

        ' HH gives a 24-hour hour, and tt still appends the AM or PM designator.
        lblDateTime.Text = Date.Now.ToString("dddd, MMMM d, yyyy HH:mm:ss tt")

    End Sub

    Private Sub KPBackScreen_ShortCutId(sender As Object, e As EventArgs) Handles Me.ShortCutId


    End Sub

    Private Sub BackGroundScreen_Click(sender As Object, e As EventArgs) Handles BackGroundScreen.Click

    End Sub

    Private Sub ShortcutUniverse_Click(sender As Object, e As EventArgs) Handles ShortcutUniverse.Click

    End Sub

    ''' <summary>
    ''' Text written into ShortcutUniverse acts as a command code: each matching string opens its
    ''' dialog. Text that matches no code falls through to the final clear.
    ''' </summary>
    Private Sub ShortcutUniverse_TextChanged(sender As Object, e As EventArgs) Handles ShortcutUniverse.TextChanged

        ' Cleared before the dialog opens; the clear re-enters this handler with empty text, which
        ' matches no code.
        If ShortcutUniverse.Text = "True70" Then
            ShortcutUniverse.Text = ""
            Dim frm As New frmShortCut
            frm.lblTitle.Text = "Configuration Type"
            frm.ShowDialog()
            frm.Dispose()
        End If

        If ShortcutUniverse.Text = "True76" Then
            ' ReportID and the nested title are set before ShowDialog so the filter form opens for
            ' that report.
            Dim frm As New frmRepFilter
            frm.ReportID = "Rep5026"
            frm.KpBackScreen1.lblTitle.Text = "Account Ledger"
            frm.ShowDialog()
            frm.Dispose()
        End If

        If ShortcutUniverse.Text = "True73" Then
            Dim frm As New frmRepFilter
            frm.ReportID = "StockLedgerItemWise"
            frm.KpBackScreen1.lblTitle.Text = "Item Ledger"
            frm.ShowDialog()
            frm.Dispose()
        End If

        If ShortcutUniverse.Text = "True114" Then
            Dim frm As New FrmAltF3List()
            frm.ShowDialog()
            frm.Dispose()
        End If

        If ShortcutUniverse.Text = "True115" Then
        End If

        ' The voucher type and node text are set before ShowDialog. SelectVchSeriesCode is checked
        ' once it returns: when it is 0 the handler returns at once, skipping the final clear and
        ' leaving the code text in place.
        If ShortcutUniverse.Text = "True116" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchType.Payment
            frm.SelectedNodeText = "PayAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub
        End If

        If ShortcutUniverse.Text = "True117" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchType.Receipt
            frm.SelectedNodeText = "RecAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub
        End If

        If ShortcutUniverse.Text = "True118" Then
            ' Here SelectVchSeriesCode is also checked before the dialog, so when it is already 0
            ' the journal menu never opens.
            If SelectVchSeriesCode = 0 Then Exit Sub
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchType.Journal
            frm.SelectedNodeText = "JourAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub
        End If

        If ShortcutUniverse.Text = "True119" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchType.Sales
            frm.SelectedNodeText = "SalesAddTest"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub
        End If

        If ShortcutUniverse.Text = "True120" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = VchType.Purchase
            frm.SelectedNodeText = "PurchaseAddTest"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub
        End If
        ' Resets the box so typing the same code again raises TextChanged. This clear re-enters
        ' the handler once with empty text, which matches nothing.
        ShortcutUniverse.Text = ""

    End Sub

    Private Sub lblMovePos_Click(sender As System.Object, e As System.EventArgs) Handles lblMovePos.Click

    End Sub

    Private Sub lblMovePos_MouseLeave(sender As System.Object, e As System.EventArgs) Handles lblMovePos.MouseLeave

    End Sub

    Private Sub lblMainMenu_Click(sender As Object, e As EventArgs) Handles lblMainMenu.Click

        ' Shown with this control as owner, then disposed once it closes.
        Dim frm As New frmMainMenu
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

End Class
