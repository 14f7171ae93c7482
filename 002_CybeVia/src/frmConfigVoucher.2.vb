' Sets up a full-screen voucher configuration form and lets the user add voucher series. On load
' it fills the choice lists with fixed options and their defaults, and fills three field lists
' from OtherFunctionInfo. It then prepares a two-column grid beside each list. The first Activated
' event after a load shows or hides the notional field according to the inventory configuration,
' with FirstTimeActive making that run once. The add button opens frmVchSeries for the selected
' tree node, then reloads the series and selects the same position again.
Imports GALRAZO
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigVoucher_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so this flag stops the notional setup
        ' from running again once it has been done after a load.
        If FirstTimeActive = True Then
            Exit Sub
        End If

        If FirstTimeActive = False Then
            If GlobalConstant.ConfInventoryVij.EnableNotional = False Then
                Label7.Enabled = False
                Me.txtNotionalField.Visible = False
                ' When the feature is off, the hidden field is still given "N", so whatever reads
                ' it later gets a definite value rather than an empty box.
                Me.txtNotionalField.TextBox1.Text = "N"
            Else
                Label7.Enabled = True
                Me.txtNotionalField.Visible = True
            End If
            FirstTimeActive = True
        End If
    End Sub

    Private Sub frmConfigVoucher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KpBackScreen1.frm = Me
        Control.CheckForIllegalCrossThreadCalls = False
        ' The form fills the screen width and sits 22 pixels down, with 112 pixels taken off the
        ' height; a 768-pixel-high screen gives a form 656 pixels high.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        FirstTimeActive = False

        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0

        ' Tab pages take the back-screen colour, while the frame, tree and header parts below take
        ' the menu colours.
        Me.TabNumber.BackColor = Default_Form_BackScreen
        Me.TabConfiguration.BackColor = Default_Form_BackScreen
        Me.TabPage1.BackColor = Default_Form_BackScreen
        Me.TabHideShow.BackColor = Default_Form_BackScreen
        Me.TabPrevBill.BackColor = Default_Form_BackScreen
        Me.TabPartyDetail.BackColor = Default_Form_BackScreen
        Me.TabItemDetail.BackColor = Default_Form_BackScreen


        Me.KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.KpBackScreen1.TopGrpBox.BackColor = MENUHeaderFooterBackColor
        Me.KpBackScreen1.BottomGrp.BackColor = MENUHeaderFooterBackColor
        Me.KpBackScreen1.LeftGrpBox.BackColor = MENUBackColor
        Me.SeriesTV.BackColor = MENUBackColor
        Me.BackColor = MENUBackColor
        PictureBox1.BackColor = MENUBackColor
        KpGroup2.BackColor = MENUBackColor
        lblVchSeries.BackColor = MENUBackColor
        Label1.BackColor = MENUBackColor


        LoadAllSeries()

        Me.txtListItemSorting.ListBox1.Items.Add("Alphabatically")
        Me.txtListItemSorting.ListBox1.Items.Add("Item Opt. Field 1 wise")
        Me.txtListItemSorting.ListBox1.Items.Add("Item MC Wise")
        Me.txtListItemSorting.ListBox1.Items.Add("Item Group Wise")
        Me.txtListItemSorting.ListBox1.Items.Add("Item HSNCODE Wise")
        Me.txtListItemSorting.ListBox1.Items.Add("Item Alias Wise")

        ' The shown text is set to match the selected entry, since each picker displays its
        ' TextBox1 rather than the list itself.
        Me.txtListItemSorting.ListBox1.SelectedIndex = VchSeriesItemSorting_Alphabatically
        Me.txtListItemSorting.TextBox1.Text = "Alphabatically"

        Me.txtNumberType.ListBox1.Items.Add("Automatic")
        Me.txtNumberType.ListBox1.Items.Add("Manual")
        Me.txtNumberType.ListBox1.Items.Add("Not Required")
        Me.txtNumberType.ListBox1.SelectedIndex = 0
        Me.txtNumberType.TextBox1.Text = "Automatic"

        Me.txtDuplicateVch.ListBox1.Items.Add("Warning Only")
        Me.txtDuplicateVch.ListBox1.Items.Add("Don't Allow")
        Me.txtDuplicateVch.ListBox1.Items.Add("No Action")
        Me.txtDuplicateVch.ListBox1.SelectedIndex = 0
        Me.txtDuplicateVch.TextBox1.Text = "Warning Only"

        Me.txtBlankVchNum.ListBox1.Items.Add("Warning Only")
        Me.txtBlankVchNum.ListBox1.Items.Add("Don't Allow")
        Me.txtBlankVchNum.ListBox1.Items.Add("No Action")
        Me.txtBlankVchNum.ListBox1.SelectedIndex = 0
        Me.txtBlankVchNum.TextBox1.Text = "Warning Only"

        Me.txtRenumFreq.ListBox1.Items.Add("Daily")
        Me.txtRenumFreq.ListBox1.Items.Add("Monthly")
        Me.txtRenumFreq.ListBox1.Items.Add("Yearly")
        Me.txtRenumFreq.ListBox1.Items.Add("Continuous Yearly")
        ' Index 2 in Daily, Monthly, Yearly, Continuous Yearly is "Yearly", which matches the text
        ' set next.
        Me.txtRenumFreq.ListBox1.SelectedIndex = 2
        Me.txtRenumFreq.TextBox1.Text = "Yearly"

        Me.txtEmbYear.ListBox1.Items.Add("Not Required")
        Me.txtEmbYear.ListBox1.Items.Add("As Prefix")
        Me.txtEmbYear.ListBox1.Items.Add("As Suffix")
        Me.txtEmbYear.ListBox1.SelectedIndex = 0
        Me.txtEmbYear.TextBox1.Text = "Not Required"

        Me.txtDefVchDate.ListBox1.Items.Add("Last Vch. Date")
        Me.txtDefVchDate.ListBox1.Items.Add("System Date")
        Me.txtDefVchDate.ListBox1.Items.Add("System Date Fixed")
        Me.txtDefVchDate.ListBox1.SelectedIndex = 0
        Me.txtDefVchDate.TextBox1.Text = "Last Vch. Date"
        ' Setting the ListBox Text selects the item with that text, which is the same entry as
        ' index 0.
        Me.txtDefVchDate.ListBox1.Text = "Last Vch. Date"

        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim cINff As udtConfigInventory
        Dim SqlStr As String
        ' Type 2000 rows fill the previous-bill list, types 2000 and 2001 fill the party list, and
        ' types 2000 to 2002 fill the item list. If a query returns no rows, its list stays empty
        ' because the loop ends at EOF straight away.
        SqlStr = "select FieldName from OtherFunctionInfo where type=2000 order by FieldName"
        Dim rsTemp As New ADODB.Recordset
        rsTemp = CType(C_EQ.RunSqlQueryReturn(SqlStr, 1), ADODB.Recordset)
        Do While rsTemp.EOF = False
            Me.KpListPrevBill.ListBox1.Items.Add(rsTemp.Fields("FieldName").Value)
            rsTemp.MoveNext()
        Loop


        ' Each grid has a Particular column and a Caption column, 250 pixels each, inside a
        ' 600-pixel control.
        Me.KpGridW1.Grid.ColumnCount = 2
        Me.KpGridW1.Grid.Columns(0).Name = "Particular"
        Me.KpGridW1.Grid.Columns(1).Name = "Caption"
        Me.KpGridW1.Width = 600
        Me.KpGridW1.Grid.Columns(0).Width = 250
        Me.KpGridW1.Grid.Columns(1).Width = 250
        Me.KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Sorting is turned off so that rows stay in the order they were entered.
        For j = 0 To Me.KpGridW1.Grid.ColumnCount - 1
            Me.KpGridW1.Grid.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next j
        ' Row headers are numbered from 1, so row index 0 shows "1". Only rows present at this
        ' point are numbered.
        For Each r As DataGridViewRow In Me.KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        SqlStr = "select FieldName from OtherFunctionInfo where type in (2001,2000) order by FieldName"
        Dim rsTemp1 As New ADODB.Recordset
        rsTemp1 = CType(C_EQ.RunSqlQueryReturn(SqlStr, 1), ADODB.Recordset)
        Do While rsTemp1.EOF = False
            Me.KpListPartyDetail.ListBox1.Items.Add(rsTemp1.Fields("FieldName").Value)
            rsTemp1.MoveNext()
        Loop

        Me.KpGridW2.Grid.ColumnCount = 2
        Me.KpGridW2.Grid.Columns(0).Name = "Particular"
        Me.KpGridW2.Grid.Columns(1).Name = "Caption"
        Me.KpGridW2.Width = 600
        Me.KpGridW2.Grid.Columns(0).Width = 250
        Me.KpGridW2.Grid.Columns(1).Width = 250
        Me.KpGridW2.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        For i = 0 To Me.KpGridW2.Grid.ColumnCount - 1
            Me.KpGridW2.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
        For Each r As DataGridViewRow In Me.KpGridW2.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        SqlStr = "select distinct FieldName from OtherFunctionInfo where type in (2001,2000,2002)  order by FieldName"
        Dim rsTemp2 As New ADODB.Recordset
        rsTemp2 = CType(C_EQ.RunSqlQueryReturn(SqlStr, 1), ADODB.Recordset)
        Do While rsTemp2.EOF = False
            Me.KpListItemDetail.ListBox1.Items.Add(rsTemp2.Fields("FieldName").Value)
            rsTemp2.MoveNext()
        Loop

        Me.KpGridW3.Grid.ColumnCount = 2
        Me.KpGridW3.Grid.Columns(0).Name = "Particular"
        Me.KpGridW3.Grid.Columns(1).Name = "Caption"
        Me.KpGridW3.Width = 600
        Me.KpGridW3.Grid.Columns(0).Width = 250
        Me.KpGridW3.Grid.Columns(1).Width = 250
        Me.KpGridW3.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        For k = 0 To Me.KpGridW3.Grid.ColumnCount - 1
            Me.KpGridW3.Grid.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
        Next k
        For Each r As DataGridViewRow In Me.KpGridW3.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        cINff = LoadConfigInventry(1)

        ' The flag is cleared again at the end of loading, so the Activated event that follows
        ' does its one-time notional setup.
        FirstTimeActive = False


    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The node's position is saved because LoadAllSeries runs after the dialog closes. After
        ' the reload, the same position is looked up among the top-level nodes.
        SelectTreeID = Me.SeriesTV.SelectedNode.Index
        ' The tag is passed to frmVchSeries. The type lookup after it takes the element just
        ' before the tag in SeriesVchTypes: a tag found at index 3 gives element 2. A tag found at
        ' index 0, or not found at all, leaves MasterType as it was.
        frmVchSeries.SeriesTag = CStr(Me.SeriesTV.SelectedNode.Tag)
        ' and the voucher type that the tag stands for in SeriesVchTypes (none for a series' node)
        If Array.IndexOf(SeriesVchTypes, frmVchSeries.SeriesTag) > 0 Then frmVchSeries.MasterType = SeriesVchTypes(Array.IndexOf(SeriesVchTypes, frmVchSeries.SeriesTag) - 1)

        ' ShowDialog blocks until the series dialog closes, so the dispose and reload run only
        ' after the user has finished there.
        frmVchSeries.ShowDialog(Me)
        frmVchSeries.Dispose()
        LoadAllSeries()

        Me.SeriesTV.SelectedNode = Me.SeriesTV.Nodes(SelectTreeID)
        Me.SeriesTV.SelectedNode.Expand()
    End Sub
    Private Sub SeriesTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles SeriesTV.AfterSelect

    End Sub


End Class
