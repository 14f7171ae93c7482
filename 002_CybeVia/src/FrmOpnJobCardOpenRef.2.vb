' Provides a full-screen entry form for job card opening references. On load it sizes and colours
' the shared back-screen control, fills a dropdown list with voucher numbers dated before the
' books-start date, and builds a fixed 100-row grid whose columns are addressed through index
' constants. When a reference code is already set, loadModify runs last so it works on the
' finished grid. F2, Ctrl+S and Alt+S are routed to cmdSave_Click, and Escape opens a yes/no quit
' prompt; both are ignored while cmdSave is disabled.
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Form-level keyboard shortcuts. Each branch ends with Exit Sub, so one key press triggers at
    ''' most one action.
    ''' </summary>
    Private Sub FrmOpnJobCardOpenRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' While cmdSave is disabled, Escape does nothing, so the form cannot be quit from the
            ' keyboard in that state.
            If cmdSave.Enabled = False Then Exit Sub
            ' The shared YesNoClick flag is reset first so that a value left over from an earlier
            ' prompt cannot close this form.
            YesNoClick = 0
            ' The dialog's image and texts are set before every show because the dialog is
            ' disposed after each use.
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

            ' Shown modally with this form as owner; execution waits here until the user answers.
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' Only a result of 1 closes the form; any other value leaves it open.
            If YesNoClick = 1 Then Me.Close()
            Exit Sub
        End If

        ' Ctrl+S, Alt+S and F2 are treated as the same save shortcut.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            ' Calls the save button's handler directly and passes the key event arguments in place
            ' of a click's arguments.
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    Private Sub FrmOpnJobCardOpenRef_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Builds the whole screen before the user can interact: layout and colours, the date boxes,
    ''' the voucher-number list, then grid columns and rows. Any existing reference is loaded last.
    ''' </summary>
    Private Sub FrmOpnJobCardOpenRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Gives the back-screen control a reference to this form before it is positioned and
        ' styled.
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22


        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)


        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True

        KpBackScreen1.lblTitle.Text = "Open Job Card Opening Refrence"

        Label1.Text = ""

        ' Both date boxes use the configured date format and start at the company's books-from
        ' date.
        txtDate1.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        txtDate1.TextBox1.Text = CompanyInfoIxdatix.BooksFrom
        txtDate1.TextDateBefore = CompanyInfoIxdatix.BooksFrom

        txtDate.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        txtDate.TextBox1.Text = CompanyInfoIxdatix.BooksFrom
        txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom


        Dim RsTmpC1 As New ADODB.Recordset
        Dim strsql As String
        ' The date literal comes from KP_DateQry. The comparison is strictly less-than, so a
        ' voucher dated exactly on the books-from date is left out of the list.
        strsql = "select vchno from tran1 where vchtype=42 and dated<" & KP_DateQry(CompanyInfoIxdatix.BooksFrom, 0) & ""
        RsTmpC1 = C_EQ.RunSqlQueryReturn(strsql, 1)
        Dim irow As Integer
        ' The list is cleared before filling, so running this again does not duplicate entries.
        txtType2.ListBox1.Items.Clear()
        If RsTmpC1.RecordCount > 0 Then
            ' Walks the recordset forward once per counted record. If there are no records, the
            ' list stays empty.
            For irow = 1 To RsTmpC1.RecordCount
                ' Values are trimmed so padded database values appear without surrounding spaces.
                txtType2.ListBox1.Items.Add(Trim(RsTmpC1.Fields("vchno").Value))
                RsTmpC1.MoveNext()
            Next
        End If
        RsTmpC1.Close()


        ' The column count must be greater than every index constant used below, or the Columns
        ' lookups fail at run time.
        KpGridW1.Grid.ColumnCount = GrdTag_ColmIndex

        KpGridW1.Grid.Columns(GrdTag_MC).Name = "Location"
        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin"
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "RefNo"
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
        ' The Item_ index constants address columns in the same grid as the GrdTag_ constants.
        KpGridW1.Grid.Columns(Item_ConFAU).Name = "ConFAU"
        KpGridW1.Grid.Columns(Item_ConFTypeAU).Name = "ConFTypeAU"
        KpGridW1.Grid.Columns(Item_ConFSU).Name = "ConFSU"
        KpGridW1.Grid.Columns(Item_ConFTypeSU).Name = "ConFTypeSU"
        KpGridW1.Grid.Columns(Item_ConType).Name = "ConType"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Name = "Item Grp"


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
        ' Quantity, price and amount columns are right-aligned so the numbers line up; text
        ' columns stay left-aligned.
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


        ' Columns not listed here keep the grid's default width.
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Bin).Width = 150
        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_MQ).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_DueDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 240


        ' The Bin column shows only when bins are enabled in inventory settings; the columns
        ' hidden below are always hidden.
        If ConfInventoryVij.EnableBin = False Then KpGridW1.Grid.Columns(GrdTag_Bin).Visible = False
        KpGridW1.Grid.Columns(GrdTag_JobCardNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_TrackId).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AQ).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SQ).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Party).Visible = False
        KpGridW1.Grid.Columns(Item_ConFAU).Visible = False
        KpGridW1.Grid.Columns(Item_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(Item_ConFSU).Visible = False
        KpGridW1.Grid.Columns(Item_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(Item_ConType).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Visible = False


        ' These columns are hidden without being given a name or alignment.
        KpGridW1.Grid.Columns(GrdTag_MU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_EnbleParam).Visible = False

   
        ' The grid always has exactly 100 entry rows, whether or not a reference is loaded.
        KpGridW1.Grid.RowCount = 100

        Dim ict As Integer = 0
        ' Sorting is switched off on every column, so clicking a header cannot reorder the rows.
        For ict = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(ict).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Row headers show 1-based numbers, for example row index 0 is labelled 1 and index 99 is
        ' labelled 100.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' A white selection background keeps selected cells looking the same as unselected ones.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        ' loadModify runs only for a positive Refcode, and only after the grid's columns and rows
        ' exist.
        If Refcode > 0 Then loadModify()

    End Sub

End Class
