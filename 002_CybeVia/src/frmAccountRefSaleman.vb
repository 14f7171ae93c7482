''' <summary>
''' Edits up to three salesman references for an account, held in the shared
''' MasterStuctures.udtAccountRefSalemanDetail. Load configures the tabs from the salesman
''' configuration and fills each slot, turning stored codes into names and true/false into Yes/No.
''' Save reverses both conversions, writes all three slots back, sets CompInfo.YesNoClick to 1 and
''' closes; Quit, the close label and Escape set it to 0 instead. Each salesman box can open
''' frmSaleMan to add or modify a master and then shows the name handed back through
''' GlobalConstant.Master_F3 or Master_AltM. The Next and Back buttons step through the tabs, and a
''' tab change moves focus to that tab's Yes/No box.
''' </summary>
Public Class frmAccountRefSaleman

    ''' <summary>
    ''' Load and KeyDown are attached with AddHandler after InitializeComponent, so both run against
    ''' controls that already exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmAccountSaleman_KeyDown
        AddHandler Me.Load, AddressOf frmAccountSaleman_Load
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' All three slots are written even when configuration removed some tabs, because removed
        ' pages keep their controls and the text Load put in them. Unused slots therefore
        ' round-trip from code to name and back to code. Names go back to codes with the same
        ' arguments, 19 and 0, that the modify handlers use.
        MasterStuctures.udtAccountRefSalemanDetail.SpecifySalesman1 = GlobalConstant.MasterYesNo2TrueFalse(Me.txtSpcSalesman1.TextBox1.Text)
        MasterStuctures.udtAccountRefSalemanDetail.SalesmanName1 = GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan1.TextBox1.Text, 19, 0)
        MasterStuctures.udtAccountRefSalemanDetail.SpecifySalesman2 = GlobalConstant.MasterYesNo2TrueFalse(Me.txtSpcSalesman2.TextBox1.Text)
        MasterStuctures.udtAccountRefSalemanDetail.SalesmanName2 = GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan2.TextBox1.Text, 19, 0)
        MasterStuctures.udtAccountRefSalemanDetail.SpecifySalesman3 = GlobalConstant.MasterYesNo2TrueFalse(Me.txtSpcSalesman3.TextBox1.Text)
        MasterStuctures.udtAccountRefSalemanDetail.SalesmanName3 = GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan3.TextBox1.Text, 19, 0)
        ' YesNoClick is the only result this form leaves: 1 here, and 0 on every cancel path.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    ' Escape cancels and F2, Ctrl+S or Alt+S saves, as the Quit and Save buttons do.
    Private Sub frmAccountSaleman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            cmdQuit_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And (e.Control Or e.Alt)) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ' As frmAccountSaleman: one tab per configured salesman (captions and lists from the salesman
    ' configuration), filled from udtAccountRefSalemanDetail, which Save writes back.
    Private Sub frmAccountSaleman_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The parallel arrays are indexed by slot, 0 to 2, so the loop below can treat the three
        ' tabs alike.
        Dim Cfg = ConfAcctVij.udtAccountSalesManConfigDet
        Dim Tabs() As TabPage = {TabPage1, TabPage2, TabPage3}
        Dim Lists() As KPListBox = {txtSalesMan1, txtSalesMan2, txtSalesMan3}
        Dim Caps() As Object = {Cfg.SalesManCaption1, Cfg.SalesManCaption2, Cfg.SalesManCaption3}
        Dim OwnList() As ListLoadType = {ListLoadType.SalesMan1, ListLoadType.SalesMan2, ListLoadType.SalesMan3}
        ' Owner drawing hands tab painting to TabControl1_DrawItem, and ItemSize and Padding set
        ' the size of each tab header.
        Me.TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ItemSize = New Size(50, 22)
        Me.TabControl1.Padding = New Point(40, 0)
        ' A count outside 1 to 3 skips the loop, which leaves all three tabs with their designer
        ' captions and list types. For a count of 2, slots 0 and 1 get captions and lists, and
        ' TabPage3 is removed.
        If Cfg.NumberOfSaleman >= 1 And Cfg.NumberOfSaleman <= 3 Then
            For i = 0 To 2
                If i < Cfg.NumberOfSaleman Then
                    Tabs(i).Text = C_MS.MasterCode2Name(Caps(i))
                    ' When AllCommissionMasterShow is set, every box uses the shared SalesMan
                    ' list. Otherwise each box gets its own slot's list.
                    Lists(i).ListLoadType = If(Cfg.AllCommissionMasterShow, ListLoadType.SalesMan, OwnList(i))
                Else
                    ' Only trailing pages are removed, so a page's position in TabPages still
                    ' matches its slot number. SelectedIndexChanged and the Next buttons depend on
                    ' this.
                    Me.TabControl1.TabPages.Remove(Tabs(i))
                End If
            Next
        End If
        ' Values are loaded into all three slots, including those whose tab was removed, so that
        ' Save writes them back unchanged.
        With MasterStuctures.udtAccountRefSalemanDetail
            txtSpcSalesman1.TextBox1.Text = MasterTrueFalse2YesNo(.SpecifySalesman1)
            txtSalesMan1.TextBox1.Text = C_MS.MasterCode2Name(.SalesmanName1)
            txtSpcSalesman2.TextBox1.Text = MasterTrueFalse2YesNo(.SpecifySalesman2)
            txtSalesMan2.TextBox1.Text = C_MS.MasterCode2Name(.SalesmanName2)
            txtSpcSalesman3.TextBox1.Text = MasterTrueFalse2YesNo(.SpecifySalesman3)
            txtSalesMan3.TextBox1.Text = C_MS.MasterCode2Name(.SalesmanName3)
        End With
    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        ' Closing without saving leaves udtAccountRefSalemanDetail exactly as Load found it.
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub txtSalesMan1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Text_Change

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a salesman, and Alt+M or Ctrl+M modifies the one named in the box. Each
    ''' action first checks the user's add or modify permission.
    ''' </summary>
    Private Sub txtSalesMan_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            My.Forms.frmSaleMan.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so a value after it closes can only have
            ' come from frmSaleMan and means a master was added.
            GlobalConstant.Master_F3 = ""
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            My.Forms.frmSaleMan.ShowDialog(Me)
            ' Disposing the default instance makes the next My.Forms.frmSaleMan access build a
            ' fresh form, so no title or mode carries over to the next use.
            My.Forms.frmSaleMan.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is reduced to just the returned name, which is then selected and shown, so
            ' Save resolves it through MasterName2Code.
            Me.txtSalesMan1.ListBox1.Items.Clear()
            Me.txtSalesMan1.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtSalesMan1.ListBox1.SelectedIndex = 0
            Me.txtSalesMan1.TextBox1.Text = GlobalConstant.Master_F3
            ' Both hand-off globals are cleared so that a later dialog from any slot does not pick
            ' up a stale name.
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
        ' And binds tighter than Or, so this reads as (Alt and M) or (Control and M).
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then
                Exit Sub
            End If
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The modify dialog receives the code of the name currently in the box.
            My.Forms.frmSaleMan.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan1.TextBox1.Text, 19, 0))
            My.Forms.frmSaleMan.ShowDialog(Me)
            My.Forms.frmSaleMan.Dispose()
            ' An empty Master_AltM means the dialog returned no changed name, so the box is left
            ' as it was.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            Me.txtSalesMan1.ListBox1.Items.Clear()
            Me.txtSalesMan1.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtSalesMan1.ListBox1.SelectedIndex = 0
            Me.txtSalesMan1.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Validated

    End Sub

    ''' <summary>
    ''' Only an exact "N" hides the name box and disables its label. Any other text, including empty
    ''' or lowercase "n", shows them.
    ''' </summary>
    Private Sub txtSpcSalesman_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Text_Change
        If Me.txtSpcSalesman1.TextBox1.Text = "N" Then
            Me.txtSalesMan1.Visible = False
            Me.lblName1.Enabled = False
        Else
            Me.txtSalesMan1.Visible = True
            Me.lblName1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The selected tab is filled light blue and drawn with bold white text. Other tabs get black
    ''' text in the event font on the default background.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim tp As TabPage = Me.TabControl1.TabPages(e.Index)
        Dim r As Rectangle = Me.TabControl1.GetTabRect(e.Index)
        Dim sf As StringFormat
        Dim FillBrush As Brush = New SolidBrush(Color.Black)
        Dim ActiveBrush As Brush = New SolidBrush(Color.Red)
        Dim TextBrush As Brush = New SolidBrush(Color.White)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        If Convert.ToBoolean((e.State And DrawItemState.Selected)) Then
            Using fillBrush2 As New SolidBrush(Color.FromArgb(153, 180, 209))
                e.Graphics.FillRectangle(fillBrush2, r)
            End Using
            ' A bold copy of the tab font is built on each paint and disposed right after drawing,
            ' like the brushes and StringFormat below.
            Dim f As New Font(Me.TabControl1.Font.Name, Me.TabControl1.Font.Size, FontStyle.Bold)
            e.Graphics.DrawString(tp.Text, f, TextBrush, r, sf)
            f.Dispose()
        Else
            e.Graphics.DrawString(tp.Text, e.Font, FillBrush, r, sf)
        End If
        FillBrush.Dispose()
        ActiveBrush.Dispose()
        TextBrush.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Slot 2 follows the same "N" rule as slot 1.
    ''' </summary>
    Private Sub txtSpcSalesman2_Text_Change(sender As Object, e As System.EventArgs) Handles txtSpcSalesman2.Text_Change
        If Me.txtSpcSalesman2.TextBox1.Text = "N" Then
            Me.txtSalesMan2.Visible = False
            Me.lblName2.Enabled = False
        Else
            Me.txtSalesMan2.Visible = True
            Me.lblName2.Enabled = True
        End If
    End Sub

    Private Sub txtSpcSalesman3_Load(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman3.Load

    End Sub

    ''' <summary>
    ''' Slot 3 follows the same "N" rule as slot 1.
    ''' </summary>
    Private Sub txtSpcSalesman3_Text_Change(sender As Object, e As System.EventArgs) Handles txtSpcSalesman3.Text_Change
        If Me.txtSpcSalesman3.TextBox1.Text = "N" Then
            Me.txtSalesMan3.Visible = False
            Me.lblName3.Enabled = False
        Else
            Me.txtSalesMan3.Visible = True
            Me.lblName3.Enabled = True
        End If
    End Sub

    Private Sub txtCommMode2_Text_Change(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub txtCommMode3_Text_Change(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub txtSalesMan2_Text_Change(sender As Object, e As System.EventArgs) Handles txtSalesMan2.Text_Change

    End Sub

    Private Sub txtSalesMan2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            My.Forms.frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            My.Forms.frmSaleMan.ShowDialog(Me)
            My.Forms.frmSaleMan.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtSalesMan2.ListBox1.Items.Clear()
            Me.txtSalesMan2.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtSalesMan2.ListBox1.SelectedIndex = 0
            Me.txtSalesMan2.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then
                Exit Sub
            End If
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            My.Forms.frmSaleMan.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan2.TextBox1.Text, 19, 0))
            My.Forms.frmSaleMan.ShowDialog(Me)
            My.Forms.frmSaleMan.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            Me.txtSalesMan2.ListBox1.Items.Clear()
            Me.txtSalesMan2.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtSalesMan2.ListBox1.SelectedIndex = 0
            Me.txtSalesMan2.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan3_Text_Change(sender As Object, e As System.EventArgs) Handles txtSalesMan3.Text_Change

    End Sub

    Private Sub txtSalesMan3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            My.Forms.frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            My.Forms.frmSaleMan.ShowDialog(Me)
            My.Forms.frmSaleMan.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtSalesMan3.ListBox1.Items.Clear()
            Me.txtSalesMan3.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtSalesMan3.ListBox1.SelectedIndex = 0
            Me.txtSalesMan3.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then
                Exit Sub
            End If
            My.Forms.frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            My.Forms.frmSaleMan.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(Me.txtSalesMan3.TextBox1.Text, 19, 0))
            My.Forms.frmSaleMan.ShowDialog(Me)
            My.Forms.frmSaleMan.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            Me.txtSalesMan3.ListBox1.Items.Clear()
            Me.txtSalesMan3.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtSalesMan3.ListBox1.SelectedIndex = 0
            Me.txtSalesMan3.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Validated

    End Sub

    Private Sub txtSalesMan3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Validated

    End Sub

    ''' <summary>
    ''' On tab 0 this advances, and on any later tab it saves. With only one tab, SelectTab(1)
    ''' raises an out-of-range error, and ErrLine turns that into a save unless Save is disabled.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles cmdTabNext1.Click
        On Error GoTo ErrLine
        If (Me.TabControl1.SelectedIndex >= 1) Then
            Call Me.cmdSave_Click(sender, e)
        Else
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        End If
        Exit Sub
ErrLine:
        If Me.cmdSave.Enabled = False Then
            Exit Sub
        Else
            Call Me.cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' On tabs 0 and 1 this advances, and on tab 2 it saves. With two tabs, SelectTab(2) fails on
    ''' tab 1 and falls through to ErrLine's save.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles cmdTabNext2.Click
        On Error GoTo ErrLine
        If (Me.TabControl1.SelectedIndex >= 2) Then
            Call Me.cmdSave_Click(sender, e)
        Else
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        End If
        Exit Sub
ErrLine:
        If Me.cmdSave.Enabled = False Then
            Exit Sub
        Else
            Call Me.cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The last tab has nowhere to advance, so this only saves, and only while cmdSave is enabled.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles cmdTabNext3.Click
        If Me.cmdSave.Enabled = False Then
            Exit Sub
        Else
            Call Me.cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Steps back one tab by index, and the tab change then moves focus through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles BackTab2.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles BackTab3.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Focus goes to the Yes/No box of the newly shown slot, so keyboard entry starts at the first
    ''' field of each tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If Me.TabControl1.SelectedIndex = 0 Then
            Me.txtSpcSalesman1.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            Me.txtSpcSalesman2.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Me.txtSpcSalesman3.Focus()
        End If
    End Sub
End Class
