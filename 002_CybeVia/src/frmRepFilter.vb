' Report filter: each report menu entry sets ReportID and opens it. It asks the period (and the account or item of a ledger or
' account summary, or the kind for bulk e-way bills / e-invoices) and opens the report form with NewMasterType = ReportID and the
' positional ReportFilters those forms read. The five planning sheets (frmProductionPlanning) ask the items (all, one, a
' group, items ticked in the item picker or a category), the location, the critical level and what their F4 creates.
Public Class frmRepFilter
    Inherits System.Windows.Forms.Form

    Public ReportID As String
    Public RawMaterialPlanningMRP_Response As String
    Public QCINOUT_Type As Boolean

    Friend WithEvents KpBackScreen1 As New KPBackScreen With {.Dock = DockStyle.Fill}
    Friend WithEvents lblMaster As New Label With {.Location = New Point(40, 60), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents txtMaster As New TextBox With {.Location = New Point(150, 57), .Width = 280, .AutoCompleteMode = AutoCompleteMode.SuggestAppend, .AutoCompleteSource = AutoCompleteSource.CustomSource}
    Friend WithEvents lblFrom As New Label With {.Text = "From Date", .Location = New Point(40, 95), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents dtFrom As New DateTimePicker With {.Location = New Point(150, 92), .Width = 130, .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd-MM-yyyy"}
    Friend WithEvents lblTo As New Label With {.Text = "To Date", .Location = New Point(40, 130), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents dtTo As New DateTimePicker With {.Location = New Point(150, 127), .Width = 130, .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd-MM-yyyy"}
    Friend WithEvents lblKind As New Label With {.Text = "Generate", .Location = New Point(40, 165), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents cboKind As New ComboBox With {.Location = New Point(150, 162), .Width = 130, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents cboItemBy As New ComboBox With {.Location = New Point(150, 57), .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents lblMC As New Label With {.Text = "Location", .Location = New Point(40, 165), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents cboMCBy As New ComboBox With {.Location = New Point(150, 162), .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents txtMC As New TextBox With {.Location = New Point(260, 162), .Width = 170, .AutoCompleteMode = AutoCompleteMode.SuggestAppend, .AutoCompleteSource = AutoCompleteSource.CustomSource}
    Friend WithEvents lblLevel As New Label With {.Text = "Level", .Location = New Point(40, 200), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents cboLevel As New ComboBox With {.Location = New Point(150, 197), .Width = 130, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents lblCreate As New Label With {.Text = "Create", .Location = New Point(40, 235), .AutoSize = True, .BackColor = Color.Transparent}
    Friend WithEvents cboCreate As New ComboBox With {.Location = New Point(150, 232), .Width = 180, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents cmdOk As New Button With {.Text = "&Ok", .Location = New Point(150, 205), .Width = 80}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .Location = New Point(240, 205), .Width = 80}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(480, 260)
        Me.KeyPreview = True
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
        cboKind.Items.AddRange(New Object() {"E-Way Bill", "E-Invoice", "Both"})
        cboKind.SelectedIndex = 0
        Me.Controls.Add(KpBackScreen1)
        For Each c As Control In New Control() {lblMaster, txtMaster, lblFrom, dtFrom, lblTo, dtTo, lblKind, cboKind, cboItemBy, lblMC, cboMCBy, txtMC, lblLevel, cboLevel, lblCreate, cboCreate, cmdOk, cmdCancel}
            KpBackScreen1.Controls.Add(c) : c.BringToFront()
        Next
    End Sub

    Private Sub frmRepFilter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The menu's Ledger entry is the account ledger the L key opens.
        If ReportID = "Ledger" Then ReportID = "Rep5026"
        If KpBackScreen1.lblTitle.Text = "" Then KpBackScreen1.lblTitle.Text = ReportID
        ' The period defaults to the open financial year, from the books' start.
        Dim FY As Date = NewGlobalConstant.CompanyInfoIxdatix.FYBegin
        dtFrom.Value = If(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom > FY, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, FY)
        dtTo.Value = FY.AddYears(1).AddDays(-1)
        ' Ledgers ask the account (master type 2), the item (master type 6) or the cost centre (master type 4) by name.
        Dim MasterType As Integer = If(ReportID = "Rep5026" OrElse ReportID = "DailyBalances" OrElse ReportID = "Dailysummary1" OrElse ReportID = "Monthlysummary", 2, If(ReportID = "StockLedgerItemWise" OrElse ReportID = "ItemDailyBalances" OrElse ReportID = "DailySummary" OrElse ReportID = "InventorySummaryVertical", 6, If(ReportID = "costcentreledger", 4, 0)))
        lblMaster.Visible = MasterType <> 0 : txtMaster.Visible = MasterType <> 0
        lblMaster.Text = If(MasterType = 2, "Account", If(MasterType = 4, "Cost Centre", "Item"))
        If MasterType <> 0 Then
            FillNames(txtMaster, MasterType)
            ' The name is typed first (with no box taking it, the C of Cash was the Cancel button's key).
            Me.ActiveControl = txtMaster
        End If
        lblKind.Visible = ReportID = "GeneratePrintEInvEway" : cboKind.Visible = lblKind.Visible
        Dim Planning As Boolean = Array.IndexOf(PlanningIds, ReportID) >= 0
        For Each c As Control In New Control() {cboItemBy, lblMC, cboMCBy, txtMC, lblLevel, cboLevel, lblCreate, cboCreate}
            c.Visible = Planning
        Next
        If Not Planning Then Exit Sub
        ' The sheets work at one date (To); Make to Order lists the sale orders of the period. What F4 creates follows the
        ' sheet (production or purchase) and the company's features.
        lblFrom.Visible = ReportID = "SaleOrderDPlann" : dtFrom.Visible = lblFrom.Visible
        lblLevel.Visible = ReportID <> "SaleOrderDPlann" : cboLevel.Visible = lblLevel.Visible
        lblMC.Visible = ReportID <> "SaleOrderDPlann" : cboMCBy.Visible = lblMC.Visible : txtMC.Visible = lblMC.Visible
        Me.Height = 320 : cmdOk.Top = 272 : cmdCancel.Top = 272
        txtMaster.Left = 260 : txtMaster.Width = 170 : lblMaster.Text = "Items" : lblMaster.Visible = True
        cboItemBy.Items.AddRange(If(ReportID = "SaleOrderDPlann", New Object() {"All", "One", "Group", "Selected"}, New Object() {"All", "One", "Group", "Selected", "Category"}))
        cboItemBy.SelectedIndex = 0
        cboMCBy.Items.AddRange(New Object() {"All", "One", "Group"}) : cboMCBy.SelectedIndex = 0
        cboLevel.Items.AddRange(New Object() {"Minimum", "Reorder", "Maximum"}) : cboLevel.SelectedIndex = 1
        Dim Inv As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        If ReportID.StartsWith("CriticalLevel") Then
            If Inv.EnableIndent Then cboCreate.Items.Add("Indent")
            If Inv.EnableIndent And Inv.udtInvIndentDet.EnablepurcRequition Then cboCreate.Items.Add("Purchase Requisition")
            If Inv.EnablePurcOrder Then cboCreate.Items.Add("Purchase Order")
        Else
            If Inv.EnableWorkOrder Then cboCreate.Items.Add("Work Order")
            If Inv.EnableIndent And Inv.udtInvIndentDet.EnableProductionOrder Then cboCreate.Items.Add("Production Order")
        End If
        If cboCreate.Items.Count > 0 Then cboCreate.SelectedIndex = 0
        Me.ActiveControl = cboItemBy
    End Sub

    Private Shared ReadOnly PlanningIds As String() = {"SaleOrderDPlann", "MaketoStockItemWise", "MaketoStockParamWise", "CriticalLevelBasedItemWise", "CriticalLevelBasedParamWise"}

    ' The names the items box takes for the scope picked (items, item groups, categories), and the location's (locations,
    ' location groups).
    Private Sub cboItemBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboItemBy.SelectedIndexChanged
        txtMaster.Visible = cboItemBy.SelectedIndex > 0 And cboItemBy.Text <> "Selected"
        FillNames(txtMaster, If(cboItemBy.Text = "Group", 5, If(cboItemBy.Text = "Category", 121, 6)))
    End Sub

    Private Sub cboMCBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMCBy.SelectedIndexChanged
        txtMC.Visible = cboMCBy.SelectedIndex > 0
        FillNames(txtMC, If(cboMCBy.Text = "Group", 10, 11))
    End Sub

    Private Sub FillNames(ByVal Box As TextBox, ByVal MasterType As Integer)
        Box.AutoCompleteCustomSource.Clear() : Box.Text = ""
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("select Name from Master1 where MasterType = ? order by Name", 1, MasterType)
        Do While Not Rs.EOF
            Box.AutoCompleteCustomSource.Add(Rs.Fields(0).Value & "")
            Rs.MoveNext()
        Loop
    End Sub

    Private Sub frmRepFilter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        Dim Planning As Boolean = Array.IndexOf(PlanningIds, ReportID) >= 0
        If Planning AndAlso cboItemBy.Text = "Selected" Then
            ' Selected items: ticked in the item picker, which keeps their codes (TempSelectedItem) as the loaders read them.
            TempSelectedItem = "-1,-10" : frmSelectMaster.tmpmastercode = 6
            frmSelectMaster.ShowDialog(Me)
            frmSelectMaster.Dispose()
        ElseIf txtMaster.Visible AndAlso Not txtMaster.AutoCompleteCustomSource.Contains(txtMaster.Text) Then
            MsgBox("Invalid " & lblMaster.Text, MsgBoxStyle.Exclamation) : txtMaster.Focus() : Exit Sub
        End If
        If Planning AndAlso txtMC.Visible AndAlso Not txtMC.AutoCompleteCustomSource.Contains(txtMC.Text) Then
            MsgBox("Invalid " & lblMC.Text, MsgBoxStyle.Exclamation) : txtMC.Focus() : Exit Sub
        End If
        If Planning AndAlso cboCreate.Text = "" Then
            MsgBox("No voucher to create: enable work orders, indents or orders in the company's features", MsgBoxStyle.Exclamation) : Exit Sub
        End If
        If dtFrom.Value.Date > dtTo.Value.Date Then
            MsgBox("From Date is after To Date", MsgBoxStyle.Exclamation) : dtFrom.Focus() : Exit Sub
        End If
        Dim FromDate As String = Format(dtFrom.Value, "dd-MM-yyyy"), ToDate As String = Format(dtTo.Value, "dd-MM-yyyy")
        Me.Hide()
        Select Case ReportID
            Case "TradingAccount", "ProfitAndLoss", "BalanceSheet", "RatioAnalysis", "VATReports_VATAccount"
                ' Date-wise run: index 2 and 4 hold the dates, 1 and 3 the month names of a month-wise run; 5 to 10 are the option flags.
                Dim Rep As New frmGridViewReportLst
                Rep.NewMasterType = ReportID
                Rep.ReportFilters = New ArrayList From {"Date-Wise", "", FromDate, "", ToDate, "N", "N", "N", "N", "N", "N"}
                Rep.ShowDialog(Me.Owner) : Rep.Dispose()
            Case "CashFlow"
                ' The cash flow statement is the grid's month run: the month of the From date.
                Dim Rep As New frmGridViewReportLst
                Rep.NewMasterType = "CashFlowdetails"
                Rep.ReportFilters = New ArrayList From {MonthName(dtFrom.Value.Month)}
                Rep.ShowDialog(Me.Owner) : Rep.Dispose()
            Case "GeneratePrintEInvEway"
                Dim Rep As New frmBulkEWayEInv
                Rep.ReportId = ReportID
                Rep.ReportFilters = New ArrayList From {FromDate, ToDate, cboKind.Text}
                Rep.ShowDialog(Me.Owner) : Rep.Dispose()
            Case "SaleOrderDPlann", "MaketoStockItemWise", "MaketoStockParamWise", "CriticalLevelBasedItemWise", "CriticalLevelBasedParamWise"
                ' The sheet's filters: items 0-2 (scope, group, item or category name; Make to Order: parties 0-2, all, and
                ' items 3-5, 9-10 the period), location 3-5 (scope, group, name), 6 the date, 7 location wise, 8 every row
                ' (and the pending orders of location-wise rows), 9 the pending orders, 10 the level, 11 what F4 creates, 12
                ' the booked stock column.
                Dim ItemBy As String = UCase(cboItemBy.Text), ItemGrp As String = If(ItemBy = "GROUP", txtMaster.Text, ""), ItemName As String = If(ItemBy = "ONE" Or ItemBy = "CATEGORY", txtMaster.Text, "")
                Dim Rep As New frmProductionPlanning
                Rep.ReportId = ReportID
                If ReportID = "SaleOrderDPlann" Then
                    Rep.ReportFilters = New ArrayList From {"ALL", "", "", ItemBy, ItemGrp, ItemName, "", "", "", FromDate, ToDate, cboCreate.Text, "Y"}
                Else
                    Dim MCBy As String = UCase(cboMCBy.Text)
                    Rep.ReportFilters = New ArrayList From {ItemBy, ItemGrp, ItemName, MCBy, If(MCBy = "GROUP", txtMC.Text, ""), If(MCBy = "ONE", txtMC.Text, ""), ToDate, "N", "Y", "Y", cboLevel.Text, cboCreate.Text, "N"}
                End If
                Rep.ShowDialog(Me.Owner) : Rep.Dispose()
            Case Else
                Dim Rep As New frmReportLst
                Rep.NewMasterType = ReportID
                If ReportID = "Rep5026" Then
                    ' The account ledger filters as the grid reports pass them when they open it.
                    Rep.ReportFilters = New ArrayList From {txtMaster.Text, FromDate, ToDate, "Name", "Single Account (Auto)", "N", "N", "N", "N", "N", "N"}
                ElseIf txtMaster.Text <> "" Then
                    Rep.ReportFilters = New ArrayList From {txtMaster.Text, FromDate, ToDate}
                Else
                    Rep.ReportFilters = New ArrayList From {FromDate, ToDate}
                End If
                Rep.ShowDialog(Me.Owner) : Rep.Dispose()
        End Select
        Me.Close()
    End Sub
End Class
