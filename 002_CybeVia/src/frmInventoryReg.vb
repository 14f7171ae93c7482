' Builds a two-level tree of Sales and Purchase series and fills each series with the register
' formats stored in Master1. From that tree the user can add a format or open the format settings
' for the selected node. Load sizes and colours the screen and sets the shortcut labels, then runs
' LoadSeriesTV before LoadAllSeries, because the second walks the series nodes the first creates.
' cmdAdd passes the selected tag to frmAddFormat, reloads the formats and reselects by position.
' cmdFormat turns the selected tag into a master code for frmConfigInvRegFormat.
Imports System.Drawing.Color
Imports System.Math
Imports System.Drawing.SystemIcons
Imports System.Windows.Forms

Public Class frmInventoryReg
    Dim TOP_POSTION As Integer = 110
    Dim LEFT_POSTION As Integer = 11
    Dim BOTTOM_POSTION As Integer = 512
    Dim FONT_SPACE As Integer = 6
    Dim DEFAULT_LEFT As Integer = 10
    Dim DEFAULT_RIGHT As Integer = 782
    Dim DEFAULT_BOTTOM As Integer = 512
    ''' <summary>
    ''' Code of the type-205 master row resolved from the selected tag in cmdFormat and handed to
    ''' frmConfigInvRegFormat.
    ''' </summary>
    Dim ModMasterCode As Long
    ''' <summary>
    ''' Position of the selected node within its own parent, kept across the reload in cmdAdd.
    ''' </summary>
    Dim SelectTreeID As Integer

    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmInventoryReg_KeyDown
    End Sub

    Public Sub LoadSeriesTV()
        ' Clearing first means the roots added next are the only ones, so Nodes.Item(0) is Sales
        ' and Item(1) is Purchase below.
        SeriesTV.Nodes.Clear()
        SeriesTV.CheckBoxes = False
        SeriesTV.BeginUpdate()

        SeriesTV.Nodes.Add("Sales")
        Dim T5 As TreeNode

        ' Image index 1 is used both unselected and selected; the roots carry no tag, while these
        ' children's tags are the series keys queried by LoadAllSeries and sent to frmAddFormat.
        T5 = New TreeNode("Main", 1, 1)
        T5.Tag = "SalesMain"
        SeriesTV.Nodes.Item(0).Nodes.Add(T5)

        T5 = New TreeNode("New", 1, 1)
        T5.Tag = "SalesNew"
        SeriesTV.Nodes.Item(0).Nodes.Add(T5)

        SeriesTV.Nodes.Add("Purchase")

        T5 = New TreeNode("Main", 1, 1)
        T5.Tag = "PurcMain"
        SeriesTV.Nodes.Item(1).Nodes.Add(T5)

        T5 = New TreeNode("New", 1, 1)
        T5.Tag = "PurcNew"
        SeriesTV.Nodes.Item(1).Nodes.Add(T5)


        SeriesTV.EndUpdate()

    End Sub

    ' Lists under each series node (Tag "SalesMain" ...) the register formats frmAddFormat saved for it: Master1
    ' rows of type 205 whose Alias is the series tag, tagged "Alias-Name" as MasterSeriesIDName2Code reads them.
    Private Sub LoadAllSeries()
        SeriesTV.BeginUpdate()
        For Each Root As TreeNode In SeriesTV.Nodes
            For Each Series As TreeNode In Root.Nodes
                ' Old format nodes are dropped first, so calling this again after an add does not
                ' list any format twice.
                Series.Nodes.Clear()
                ' The series tag is bound to the single parameter, so only formats saved under
                ' that exact series come back, sorted by name.
                Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("select Name, Alias from Master1 where MasterType = 205 and Alias = ? order by Name", 1, CStr(Series.Tag))
                Do While Not Rs.EOF
                    ' Appending an empty string turns a Null Name into an empty label rather than
                    ' failing in CStr.
                    Dim Format As New TreeNode(CStr(Rs.Fields("Name").Value & ""), 1, 1)
                    ' For series "SalesMain" and format "Daily" the tag becomes "SalesMain-Daily".
                    Format.Tag = CStr(Series.Tag) & "-" & Format.Text
                    Series.Nodes.Add(Format)
                    Rs.MoveNext()
                Loop
            Next
        Next
        SeriesTV.EndUpdate()
    End Sub

    ' Esc closes the register screen.
    Private Sub frmInventoryReg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub SeriesTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    Private Sub frmInventoryReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width, with a height of screen height minus 112, and is
        ' placed 22 pixels from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' The fixed series nodes must exist before their formats are loaded beneath them.
        LoadSeriesTV()
        LoadAllSeries()

        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short4.Text = "Default (Alt + D)"
        KpBackScreen1.lbl_Short5.Text = "Copy to Disk"
        KpBackScreen1.lbl_Short6.Text = "Copy From Disk"
        KpBackScreen1.lbl_Short7.Visible = False
        KpBackScreen1.lbl_Short8.Visible = False
        KpBackScreen1.lbl_Short9.Visible = False
        KpBackScreen1.lbl_Short10.Visible = False
        KpBackScreen1.lbl_Short11.Visible = False
        KpBackScreen1.lbl_Short12.Visible = False
        KpBackScreen1.lbl_Short13.Visible = False
        KpBackScreen1.lbl_Short14.Visible = False
        KpBackScreen1.lbl_Short15.Visible = False
        KpBackScreen1.lbl_Short16.Visible = False
        KpBackScreen1.lbl_Short17.Visible = False
        KpBackScreen1.lbl_Short18.Visible = False
        KpBackScreen1.lbl_Short19.Visible = False
        KpBackScreen1.lbl_Short20.Visible = False
        KpBackScreen1.lbl_Short21.Visible = False
        KpBackScreen1.lbl_Short22.Visible = False
        KpBackScreen1.lbl_Short23.Visible = False
        KpBackScreen1.lbl_Short24.Visible = False
        KpBackScreen1.lbl_Short25.Visible = False
        KpBackScreen1.lbl_Short26.Visible = False
        KpBackScreen1.lbl_Short22.Visible = False
        KpBackScreen1.lbl_Short23.Visible = False
        KpBackScreen1.lbl_Short24.Visible = False
        KpBackScreen1.lbl_Short25.Visible = False
        KpBackScreen1.lbl_Short26.Visible = False
        KpBackScreen1.lbl_Short27.Visible = False
        KpBackScreen1.lbl_Short28.Visible = False

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Only positions are kept, because LoadAllSeries rebuilds the format nodes. Example:
        ' Purchase > New gives SelectTreeID 1 and ParentTreeID 1, and is reselected as
        ' Nodes(1).Nodes(1).
        SelectTreeID = SeriesTV.SelectedNode.Index
        Dim ParentTreeID As Integer = -1
        If SeriesTV.SelectedNode.Parent IsNot Nothing Then ParentTreeID = SeriesTV.SelectedNode.Parent.Index
        frmAddFormat.SeriesTag = CStr(SeriesTV.SelectedNode.Tag)
        frmAddFormat.ShowDialog(Me)
        ' Disposing the default instance after the dialog closes means the next use of
        ' frmAddFormat gets a fresh form.
        frmAddFormat.Dispose()
        ' Reloading shows the format just saved under its series.
        LoadAllSeries()
        ' SelectTreeID is the node's position within its own parent, so a child is found again
        ' under its root by ParentTreeID.
        If ParentTreeID >= 0 Then
            SeriesTV.SelectedNode = SeriesTV.Nodes.Item(ParentTreeID).Nodes.Item(SelectTreeID)
        Else
            SeriesTV.SelectedNode = SeriesTV.Nodes.Item(SelectTreeID)
        End If
        SeriesTV.SelectedNode.Expand()
    End Sub

    Private Sub cmdFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormat.Click
        ' Root nodes have no tag, so selecting Sales or Purchase, or nothing at all, does nothing.
        If SeriesTV.SelectedNode Is Nothing OrElse SeriesTV.SelectedNode.Tag Is Nothing Then Exit Sub
        ' The selected tag, such as "SalesMain-Daily", is looked up as a master of type 205 to get
        ' the code of that format.
        ModMasterCode = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 205)
        ' The configuration screen shows this screen's series title as its own title.
        frmConfigInvRegFormat.KpBackScreen1.lblTitle.Text = KpBackScreen1.lblTitleSeries.Text
        frmConfigInvRegFormat.ModMasterCode = ModMasterCode
        frmConfigInvRegFormat.ShowDialog(Me)
        frmConfigInvRegFormat.Dispose()
    End Sub
End Class
