' Sets up an opening-reference entry screen whose title and job-work options depend on VchType:
' 1302 gives the delivery-note variant and 1301 the material-receipt-note variant. Load sizes the
' form to the screen, colors the KpBackScreen1 backing control, fills the two type lists, defaults
' both date controls to the books-from date, and builds a 100-row grid with named, aligned,
' unsortable columns. KeyDown maps Escape to closing the form, and Ctrl+S, Alt+S or F2 to the save
' button's click handler, but only while that button is enabled. When a grid cell gets focus, the
' text controls txtMC, txtBin, txtItem, txtProcess, txtDate, txtVchNo and txtMainQty are hidden
' and the selection highlight turns silver.
Partial Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape closes the form. The save shortcuts call the same handler as the save button, so
    ''' saving by keyboard goes through the same steps as a click.
    ''' </summary>
    Private Sub FrmOpnMRNDNRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            ' While cmdSave is disabled the shortcut is ignored, so a key press cannot start a
            ' save that the button itself would not allow.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            ' The KeyEventArgs is passed as the click's EventArgs, which is valid because
            ' KeyEventArgs derives from EventArgs.
            cmdSave_Click(sender, e)
        End If
    End Sub
    Private Sub FrmOpnMRNDNRef_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub FrmOpnMRNDNRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form places itself at the top-left, 22 pixels down. Its height is the screen height
        ' less 112, so a ScreenHeight of 900 gives a height of 788, and it spans the full screen
        ' width.
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' The top and bottom bands share one blue. The left pane, the background and the form
        ' itself share one pale shade, so the backing control blends into the form.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' The shortcut captions shown here include Esc and F2, which KeyDown above handles.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True

        ' The type list always starts with the returnable-goods entry. A job-work entry is added
        ' only when VchType is 1302 or 1301 and the matching inventory setting is on. For any
        ' other VchType the title is left unchanged and RGP is the only entry.
        txtType2.ListBox1.Items.Clear()
        txtType2.ListBox1.Items.Add("RGP - Returnable Goods")
        If VchType = 1302 Then
            KpBackScreen1.lblTitle.Text = "Opening Refrence For Delivery Note"
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                txtType2.ListBox1.Items.Add("Issued for Job Work")
            End If
        Else
            If VchType = 1301 Then
                KpBackScreen1.lblTitle.Text = "Opening Refrence For Material Receipt Note"
                If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtType2.ListBox1.Items.Add("Received for Job Work")
                End If
            End If
        End If

        ' RGP is preselected, so the test below always takes its first branch during Load: Label6
        ' is disabled and KpListDefault1 is hidden.
        txtType2.TextBox1.Text = "RGP - Returnable Goods"

        ' The Raw Material / Finished Good list is filled whether or not KpListDefault1 ends up
        ' visible.
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("Raw Material")
        KpListDefault1.ListBox1.Items.Add("Finished Good")


        ' The second branch only matters if this test runs with some other type text. During Load
        ' the text was just set to RGP.
        If txtType2.TextBox1.Text = "RGP - Returnable Goods" Then
            Label6.Enabled = False
            KpListDefault1.Visible = False
        Else
            Label6.Enabled = True
            KpListDefault1.Visible = True
        End If

        ' Both date controls use the configured date format. Each gets the books-from date both as
        ' its displayed value and as its TextDateBefore value.
        txtDate1.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate1.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDate1.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom

        ' Only the down button starts visible.
        CmdUP.Visible = False
        CmdDown.Visible = True

        ' ColumnCount is set to GrdTag_ColmIndex, so each GrdTag_ and Item_ index used below must
        ' be lower than it. Any index outside that range makes Columns(...) throw
        ' ArgumentOutOfRangeException during Load.
        KpGridW1.Grid.ColumnCount = GrdTag_ColmIndex
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "Location"
        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin"
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "RefNo/Job ID"
        KpGridW1.Grid.Columns(GrdTag_JobCardNo).Name = "Job Card No"
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_LotNo).Name = "LotNo"
        KpGridW1.Grid.Columns(GrdTag_TrackId).Name = "Tracking ID"
        KpGridW1.Grid.Columns(GrdTag_MQ).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AQ).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SQ).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_DueDate).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amt).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Process).Name = "Process"
        KpGridW1.Grid.Columns(GrdTag_Party).Name = "Party Name"
        KpGridW1.Grid.Columns(Item_ConFAU).Name = "ConFAU"
        KpGridW1.Grid.Columns(Item_ConFTypeAU).Name = "ConFTypeAU"
        KpGridW1.Grid.Columns(Item_ConFSU).Name = "ConFSU"
        KpGridW1.Grid.Columns(Item_ConFTypeSU).Name = "ConFTypeSU"
        KpGridW1.Grid.Columns(Item_ConType).Name = "ConType"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Name = "Item Grp"


        ' Quantities, price and amount are right-aligned so numbers line up by digit. Text, code
        ' and date columns are left-aligned.
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Bin).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_JobCardNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_TrackId).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MQ).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AQ).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SQ).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_DueDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Process).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Party).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Item_ConFAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Item_ConFTypeAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Item_ConFSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Item_ConFTypeSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Item_ConType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_RefCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Only these nine columns get explicit widths. The rest keep the grid's default width.
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Bin).Width = 150
        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_MQ).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_DueDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 240

        If GlobalConstant.ConfInventoryVij.EnableBin = False Then KpGridW1.Grid.Columns(GrdTag_Bin).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Bin).Visible = True
        KpGridW1.Grid.Columns(GrdTag_JobCardNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_TrackId).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AQ).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SQ).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Party).Visible = True
        KpGridW1.Grid.Columns(Item_ConFAU).Visible = True
        KpGridW1.Grid.Columns(Item_ConFTypeAU).Visible = True
        KpGridW1.Grid.Columns(Item_ConFSU).Visible = True
        KpGridW1.Grid.Columns(Item_ConFTypeSU).Visible = True
        KpGridW1.Grid.Columns(Item_ConType).Visible = True
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Visible = True
        KpGridW1.Grid.Columns(GrdTag_MU).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AU).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SU).Visible = True

        KpGridW1.Grid.Columns(GrdTag_EnbleParam).Visible = True

        ' All 100 rows are created up front, so the numbering loop below labels exactly rows 1
        ' through 100.
        KpGridW1.Grid.RowCount = 100

        Dim i As Integer = 0
        ' Sorting is turned off on every column, which keeps rows in entry order and keeps the
        ' row-number headers matching their positions.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Dim k As DataGridViewRow
        ' Each row header shows its 1-based position: index 0 shows "1" and index 99 shows "100".
        For Each k In KpGridW1.Grid.Rows
            k.HeaderCell.Value = String.Format("{0}", k.Index + 1)
        Next

        ' A white selection background makes the highlighted cell look unselected after Load. The
        ' cell-focus handler switches it to silver.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White


    End Sub

    ''' <summary>
    ''' When a grid cell takes focus, the grid background becomes transparent and the selection
    ''' turns silver. All seven text controls listed here are hidden, so none is left showing once
    ''' focus is on the grid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtMC.Visible = False
        txtBin.Visible = False
        txtItem.Visible = False
        txtProcess.Visible = False
        txtDate.Visible = False
        txtVchNo.Visible = False
        txtMainQty.Visible = False
    End Sub

End Class
