''' <summary>
''' Edits a grid of RCM GST postings read from the RCMGSTPost table and writes them back as a whole.
''' Load builds 21 columns and 100 rows, then ModifyLoadData fills the rows from the table. On Enter
''' or a typed key, a grid cell opens the matching popup control over itself. Each popup's
''' Text_KeyDown handler writes the value back, redoes the IGST/CGST/SGST split and amounts, and
''' moves to the next visible column. Button2 validates the rows, fills default voucher numbers,
''' then deletes and reinserts the table in one transaction. The shared YesNoClick is set to 1 after
''' a save and to 0 by the close label, Escape and Button3.
''' </summary>
Public Class frmRCMGSTPost
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Drag state for moving the borderless form by its title label. It is set on mouse down, read
    ''' on mouse move and cleared on mouse up.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Horizontal offset from the form's left edge to the cursor, captured when the drag starts so
    ''' the form does not jump under the cursor.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Series text that the caller sets before the form is used. It forms the first part of the
    ''' default voucher number that Button1 and Button2 put into blank Vch. No. cells.
    ''' </summary>
    Public TempSeriesName As String
    ''' <summary>
    ''' Date that the caller sets. Only its "dd-MMM" text goes into the default voucher number, so
    ''' the year is dropped.
    ''' </summary>
    Public tempdate As Date
    ''' <summary>
    ''' Column indexes into KpGridW1.Grid. Every handler addresses cells through these fields rather
    ''' than through the column names set in Load. Indexes 18 to 20 hold per-row IGST, CGST and SGST
    ''' percentages that are derived, never typed.
    ''' </summary>
    Private GrdTag_RCMNature As Integer = 0
    Private GrdTag_PartyName As Integer = 1
    Private GrdTag_AccName As Integer = 2
    Private GrdTag_InvoiceNo As Integer = 3
    Private GrdTag_InvoiceDate As Integer = 4
    Private GrdTag_HSNCode As Integer = 5
    Private GrdTag_UnitCode As Integer = 6
    Private GrdTag_TaxRate As Integer = 7
    Private GrdTag_TaxableAmt As Integer = 8
    Private GrdTag_IGSTAmt As Integer = 9
    Private GrdTag_CGSTAmt As Integer = 10
    Private GrdTag_SGSTAmt As Integer = 11
    Private GrdTag_CessPer As Integer = 12
    Private GrdTag_CessAmt As Integer = 13
    Private GrdTag_ACessPer As Integer = 14
    Private GrdTag_ACessAmt As Integer = 15
    Private GrdTag_ITCElibility As Integer = 16
    ''' <summary>
    ''' Hidden column holding the state value taken from the chosen party's account. The tax split
    ''' compares it with the company's state code to choose CGST+SGST or IGST.
    ''' </summary>
    Private GrdTag_StateCode As Integer = 17
    Private GrdTag_IGSTPer As Integer = 18
    Private GrdTag_CGSTPer As Integer = 19
    Private GrdTag_SGSTPer As Integer = 20
    ''' <summary>
    ''' Column count, one past the highest index (20). A new column needs its own index below this
    ''' value and this value raised, or Load's ColumnCount will not create it.
    ''' </summary>
    Private tmpGrdIndex As Integer = 21

    ''' <summary>
    ''' Builds the designer controls first, so KpGridW1 exists before its event is wired.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The cell-got-focus event is attached by AddHandler here, while the other grid events use
        ' Handles clauses on their methods.
        AddHandler KpGridW1.Grid_CellGotFocus, AddressOf KpGridW1_Grid_CellGotFocus
    End Sub

    ''' <summary>
    ''' Stores the cursor's distance from the form's top-left corner. For example, with the form at
    ''' Left 100 and the cursor at X 130, mousex becomes 30.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Keeps that offset while the cursor moves. In the example above, a cursor at X 200 puts the
    ''' form's Left at 170.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Close label. It reports "not saved" through YesNoClick = 0 before closing, the same as
    ''' Escape and Button3.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape anywhere on the form cancels without saving, leaving YesNoClick at 0 for the caller.
    ''' </summary>
    Private Sub frmRCMGSTPost_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the grid layout and the popup lists, then loads the stored rows. The columns must
    ''' exist before ModifyLoadData writes cells by index.
    ''' </summary>
    Private Sub frmRCMGSTPost_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Creates all 21 columns, including the four hidden ones. Cells at indexes 17 to 20 must
        ' exist even though the user never sees them.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_RCMNature).Name = "RCM Nature"
        KpGridW1.Grid.Columns(GrdTag_PartyName).Name = "Party Name"
        KpGridW1.Grid.Columns(GrdTag_AccName).Name = "Acc. Name"
        KpGridW1.Grid.Columns(GrdTag_InvoiceNo).Name = "Vch. No."
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).Name = "Vch. Date"
        KpGridW1.Grid.Columns(GrdTag_HSNCode).Name = "HSN"
        KpGridW1.Grid.Columns(GrdTag_UnitCode).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_TaxRate).Name = "GST %"
        KpGridW1.Grid.Columns(GrdTag_TaxableAmt).Name = "Taxable Amt."
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Name = "IGST Amt."
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Name = "CGST Amt."
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Name = "SGST Amt."
        KpGridW1.Grid.Columns(GrdTag_CessPer).Name = "Cess %"
        KpGridW1.Grid.Columns(GrdTag_CessAmt).Name = "Cess Amt."
        KpGridW1.Grid.Columns(GrdTag_ACessPer).Name = "ACess %"
        KpGridW1.Grid.Columns(GrdTag_ACessAmt).Name = "ACess Amt."
        KpGridW1.Grid.Columns(GrdTag_ITCElibility).Name = "ITC Elibility"
        KpGridW1.Grid.Columns(GrdTag_StateCode).Name = "StateCode"


        ' Text columns are left-aligned and every percentage and amount column is right-aligned,
        ' including Cess and ACess whether shown or not.
        KpGridW1.Grid.Columns(GrdTag_RCMNature).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_PartyName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AccName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_InvoiceNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_HSNCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_UnitCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_TaxRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TaxableAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CessPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CessAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ACessPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ACessAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ITCElibility).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Cess columns appear when either the company info or the GST configuration enables cess.
        ' Hidden columns also drop out of Enter navigation, because it only stops on cells whose
        ' Visible is True.
        If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessAmt).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessAmt).Visible = False
        End If

        ' Additional-cess columns follow the same either-flag rule as the cess columns.
        If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
            KpGridW1.Grid.Columns(GrdTag_ACessPer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ACessAmt).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_ACessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_ACessAmt).Visible = False
        End If

        ' StateCode and the three split percentages stay hidden. Enter navigation therefore never
        ' lands on them, and from ITC Elibility (16) it wraps to the next row.
        KpGridW1.Grid.Columns(GrdTag_StateCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).Visible = False

        KpGridW1.Grid.Columns(GrdTag_RCMNature).Width = 80
        KpGridW1.Grid.Columns(GrdTag_PartyName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_AccName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_InvoiceNo).Width = 80
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).Width = 70
        KpGridW1.Grid.Columns(GrdTag_HSNCode).Width = 65
        KpGridW1.Grid.Columns(GrdTag_UnitCode).Width = 65
        KpGridW1.Grid.Columns(GrdTag_TaxRate).Width = 50
        KpGridW1.Grid.Columns(GrdTag_TaxableAmt).Width = 80
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Width = 70
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Width = 70
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Width = 70
        KpGridW1.Grid.Columns(GrdTag_CessPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_CessAmt).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ACessPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ACessAmt).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ITCElibility).Width = 100
        ' A fixed 100 rows. Loading and saving address rows by index, so stored rows must fit in
        ' these.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.AllowUserToResizeColumns = True
        KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular)

        Dim Row As DataGridViewRow
        ' Row headers show 1-based numbers, the same S.No that the validation messages in Button2
        ' print as index + 1.
        For Each Row In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next

        ' The two RCM Nature choices. The handlers compare cell text with "Compulsory" and
        ' "Service Import" exactly when splitting tax, so renaming an entry here changes the
        ' split.
        lstRCM.ListBox1.Items.Add("Compulsory")
        lstRCM.ListBox1.Items.Add("Service Import")
        ' ITC Elibility choices. They are stored as plain text and never compared anywhere in this
        ' class.
        lstITCElig.ListBox1.Items.Add("Input Goods")
        lstITCElig.ListBox1.Items.Add("Input Services")
        lstITCElig.ListBox1.Items.Add("Capital Goods")
        lstITCElig.ListBox1.Items.Add("None")
        ' Runs last so that column layout and row count are already in place.
        ModifyLoadData()
    End Sub

    ''' <summary>
    ''' Fills grid rows 0, 1, 2, … from RCMGSTPost in SrNo order. Button2 writes SrNo as the grid
    ''' row index, so a save-and-reload keeps rows in place. When the query returns no rows the grid
    ''' stays blank.
    ''' </summary>
    Private Sub ModifyLoadData()
        Dim tmpstr As String
        Dim Rs1 As ADODB.Recordset
        Dim i As Integer

        ' Reads every stored column, including the three split percentages and StateCode that feed
        ' the hidden columns.
        tmpstr = "select SrNo,RCMNature,PartyName,AccName,VchNo,VchDate,HSNCode,ITCElibility,TaxRate,"
        tmpstr = tmpstr & "TaxableAmt,IGSTPer,IGSTAmt,CGSTPer,CGSTAmt,SGSTPer,SGSTAmt,CessPer,CessAmt,"
        tmpstr = tmpstr & "AcessPer,AcessAmt,StateCode,UnitCode from RCMGSTPost order by SrNo"
        Rs1 = New ADODB.Recordset
        Rs1 = C_EQ.RunTmpSqlQueryReturn(tmpstr, 1)
        i = 0
        ' The loop writes rows by the counter i, starting at 0, which matches the SrNo values
        ' Button2 writes starting at 0.
        If Rs1.RecordCount > 0 Then
            While Not Rs1.EOF
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RCMNature).Value = Rs1.Fields("RCMNature").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PartyName).Value = Rs1.Fields("PartyName").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AccName).Value = Rs1.Fields("AccName").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_InvoiceNo).Value = Rs1.Fields("VchNo").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_InvoiceDate).Value = Rs1.Fields("VchDate").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = Rs1.Fields("HSNCode").Value
                ' The table stores a unit code. The grid shows its name through MasterCode2Name,
                ' and Button2 turns the name back into a code on save.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_UnitCode).Value = C_MS.MasterCode2Name(Rs1.Fields("UnitCode").Value)
                ' Numbers go into the grid as two-decimal text from KPCurrencyFormat. This is why
                ' ReCalculate strips commas before Val.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxRate).Value = KPCurrencyFormat(Rs1.Fields("TaxRate").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxableAmt).Value = KPCurrencyFormat(Rs1.Fields("TaxableAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(Rs1.Fields("IGSTAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(Rs1.Fields("CGSTAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(Rs1.Fields("SGSTAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessPer).Value = KPCurrencyFormat(Rs1.Fields("CessPer").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAmt).Value = KPCurrencyFormat(Rs1.Fields("CessAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessPer).Value = KPCurrencyFormat(Rs1.Fields("AcessPer").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAmt).Value = KPCurrencyFormat(Rs1.Fields("AcessAmt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ITCElibility).Value = Rs1.Fields("ITCElibility").Value
                ' StateCode is copied without formatting. The split handlers compare it with the
                ' company's state code.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_StateCode).Value = Rs1.Fields("StateCode").Value
                ' Hidden percentages are restored so that ReCalculate and later edits reuse the
                ' stored split instead of deriving it again.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(Rs1.Fields("IGSTPer").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(Rs1.Fields("CGSTPer").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(Rs1.Fields("SGSTPer").Value, 2)
                i = i + 1
                Rs1.MoveNext()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Fills each blank Vch. No. with a default voucher number, stopping at the first row whose
    ''' first column (RCM Nature) is empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim temp1 As String
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' A cell never filled holds Nothing. Compared with vbNullString under late binding
            ' this counts as equal, so untouched rows end the loop.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = vbNullString Then
                Exit Sub
            End If
            temp1 = TempSeriesName
            ' Default number is series/day-month/1. For example, series "RCM" and a tempdate of 5
            ' March give "RCM/05-Mar/1". Every blank row receives the same text.
            temp1 = temp1 & "/" & Format(tempdate, "dd-MMM") & "/1"

            ' Only empty cells are filled, so voucher numbers the user typed stay as they are.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_InvoiceNo).Value = vbNullString Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_InvoiceNo).Value = temp1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns a cell value into text for a quoted SQL literal. Concatenating with "" makes Nothing
    ''' an empty string, and each single quote is doubled, so "O'Brien" becomes "O''Brien" inside
    ''' the insert.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Dim text As String = CStr("" & value)
        Return text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Saves the grid. It runs one validation pass per field in a fixed order (RCM Nature, Party,
    ''' Account, Vch. No., Vch. Date, Unit, ITC Elibility), then fills default voucher numbers, then
    ''' replaces the table. Any failed check selects the offending cell and returns before anything
    ''' is written.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim i, S, j, K1, L, L1, M1, M As Integer
        Dim tmpstr As String
        Dim temp1 As String
        For i = 0 To KpGridW1.Grid.RowCount - 1
            ' Every validation loop ends at the first row where RCM Nature, Party, Account, Unit
            ' and ITC Elibility are all blank. Rows after that are neither checked nor saved.
            If (KpGridW1.Grid.Rows(i).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(i).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(i).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(i).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(i).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            ' Because the whole grid is checked for one field before the next field, the first
            ' message names the earliest row missing RCM Nature, even if an earlier row lacks some
            ' other field.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_RCMNature).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "RCM Nature Is Blank S.No " & i + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                ' Selecting the offending cell and focusing the grid lets the user fix it at once.
                ' Exit Sub leaves the table untouched.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_RCMNature)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next
        For S = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(S).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(S).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(S).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(S).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(S).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            If KpGridW1.Grid.Rows(S).Cells(GrdTag_PartyName).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Party Is Blank S.No " & S + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(S).Cells(GrdTag_PartyName)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        For j = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(j).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(j).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(j).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(j).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(j).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_AccName).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Account Name Is Blank S.No " & j + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_AccName)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        For K1 = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(K1).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(K1).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(K1).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(K1).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(K1).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            ' A blank voucher number is the only soft check. The yes/no dialog lets the user go
            ' on, and the blank is later filled by the default number.
            If KpGridW1.Grid.Rows(K1).Cells(GrdTag_InvoiceNo).Value = vbNullString Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Invoice No Is Blank S.No " & K1 + 1 & ". Do You Want to Continue?"
                frmMsgYesNo.ShowDialog()
                frmMsgYesNo.Dispose()
                ' frmMsgYesNo reports the answer through YesNoClick, which was reset to 0 before
                ' the dialog. A 0 or 27 stops the save at this row, and any other value checks the
                ' next row.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(K1).Cells(GrdTag_InvoiceNo)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        Next

        For L = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(L).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(L).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(L).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(L).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(L).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            If KpGridW1.Grid.Rows(L).Cells(GrdTag_InvoiceDate).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invoice Date Is Blank S.No " & L + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(L).Cells(GrdTag_InvoiceDate)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        ' Unit is required because the insert turns the unit name into a code through
        ' MasterName2Code.
        For L1 = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(L1).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(L1).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(L1).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(L1).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(L1).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            If KpGridW1.Grid.Rows(L1).Cells(GrdTag_UnitCode).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Unit Is Blank S.No " & L1 + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(L1).Cells(GrdTag_UnitCode)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        ' The message calls this field Input Type, but it checks the ITC Elibility column.
        For M1 = 0 To KpGridW1.Grid.RowCount - 1
            If (KpGridW1.Grid.Rows(M1).Cells(GrdTag_RCMNature).Value = vbNullString And KpGridW1.Grid.Rows(M1).Cells(GrdTag_PartyName).Value = vbNullString And KpGridW1.Grid.Rows(M1).Cells(GrdTag_AccName).Value = vbNullString And KpGridW1.Grid.Rows(M1).Cells(GrdTag_UnitCode).Value = vbNullString And KpGridW1.Grid.Rows(M1).Cells(GrdTag_ITCElibility).Value = vbNullString) Then Exit For
            If KpGridW1.Grid.Rows(M1).Cells(GrdTag_ITCElibility).Value = vbNullString Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Input Type Is Blank S.No " & M1 + 1 & "."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(M1).Cells(GrdTag_ITCElibility)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next

        ' The same default-number fill as Button1, run after validation so that rows left blank on
        ' purpose are saved with series/dd-MMM/1.
        For M = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(M).Cells(0).Value = vbNullString Then
                Exit For
            End If
            temp1 = TempSeriesName
            temp1 = temp1 & "/" & Format(tempdate, "dd-MMM") & "/1"

            If KpGridW1.Grid.Rows(M).Cells(GrdTag_InvoiceNo).Value = vbNullString Then
                KpGridW1.Grid.Rows(M).Cells(GrdTag_InvoiceNo).Value = temp1
            End If
        Next

        ' The table is replaced as a whole. All stored rows are deleted, then every grid row up to
        ' the first blank RCM Nature is inserted again. The grid must therefore hold every row
        ' that is meant to remain. This runs in one transaction: a row that fails rolls the delete
        ' back, so the stored rows stay.
        If GlobalConntion.KP_Tmp_Conn.State = 0 Then GlobalConntion.KP_Tmp_Conn.Open()
        ' Delete and inserts share KP_Tmp_Conn's transaction, so C_EQ's execute calls must run on
        ' that connection for the rollback to cover them.
        GlobalConntion.KP_Tmp_Conn.BeginTrans()
        Try
        tmpstr = "Delete from RCMGSTPost"
        ' Clears every stored row before the inserts. After the commit, the table holds only what
        ' the grid held.
        C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
        For M = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Stops at the first blank RCM Nature. Validation has already ensured that every row
            ' before the first fully blank row has RCM Nature, so this covers the same rows that
            ' were checked.
            If Len(Trim(KpGridW1.Grid.Rows(M).Cells(GrdTag_RCMNature).Value)) = 0 Then
                Exit For
            End If
            tmpstr = " insert into RCMGSTPost (SrNo,RCMNature,PartyName,AccName,VchNo,VchDate,HSNCode,ITCElibility"
            tmpstr = tmpstr & ",TaxRate,TaxableAmt,IGSTPer,IGSTAmt,CGSTPer,CGSTAmt,SGSTPer,SGSTAmt,CessPer,CessAmt,AcessPer,AcessAmt,StateCode,UnitCode)"
            ' SrNo is the zero-based grid row index, which ModifyLoadData uses to restore the
            ' order. Text fields go through SqlText before being quoted.
            tmpstr = tmpstr & " values (" & Val(M) & ",'" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_RCMNature).Value)
            tmpstr = tmpstr & "','" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_PartyName).Value) & "','" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_AccName).Value)
            tmpstr = tmpstr & "','" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_InvoiceNo).Value) & "',"
            tmpstr = tmpstr & "'" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_InvoiceDate).Value) & "','" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_HSNCode).Value) & "','" & SqlText(KpGridW1.Grid.Rows(M).Cells(GrdTag_ITCElibility).Value) & "'"
            ' Numeric cells are converted with CDbl. Rows started through the RCM list already
            ' hold 0.00 in every numeric cell, and a value that cannot be converted throws, which
            ' rolls back through the Catch below.
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_TaxRate).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_TaxableAmt).Value) & ""
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_IGSTPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_IGSTAmt).Value) & ""
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_CGSTPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_CGSTAmt).Value) & ""
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_SGSTPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_SGSTAmt).Value) & ""
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_CessPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_CessAmt).Value) & ""
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_ACessPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_ACessAmt).Value) & ""
            ' The unit name shown in the grid is turned back into its code for storage, the
            ' reverse of ModifyLoadData's MasterCode2Name.
            tmpstr = tmpstr & "," & CDbl(KpGridW1.Grid.Rows(M).Cells(GrdTag_StateCode).Value) & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(M).Cells(GrdTag_UnitCode).Value, 8, 0) & ")"
            C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
        Next
        Catch
            ' Undoes the delete together with any inserts already run, then rethrows. The form
            ' stays open and YesNoClick is not set to 1.
            GlobalConntion.KP_Tmp_Conn.RollbackTrans()
            Throw
        End Try
        ' Commits only after every row was inserted, so the table never keeps a partial set.
        GlobalConntion.KP_Tmp_Conn.CommitTrans()
        ' Tells the caller that a save took place before the form closes.
        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' When a grid cell loses focus, the selection color is set to white, so the highlight is not
    ''' shown while a popup has focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Enter on an empty editable cell opens that column's popup over the cell. Enter on a filled
    ''' cell, or on a column with no popup, moves to the next visible column and recalculates. Len
    ''' of Nothing is 0, so cells never filled count as empty.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim i, j, k As Integer
        ' Each branch requires the current cell to be empty. A filled RCM Nature cell therefore is
        ' not reopened by Enter; only typing a key (RowColKeyPress) opens its popup again.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RCMNature And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value) = 0 Then
            ' Raises the shared EnterKey_NotValid flag and suppresses the key, so the grid does
            ' not act on this Enter itself.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            lstRCM.TextBox1.Text = ""
            lstRCM.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives the cell's rectangle inside the grid. Adding
            ' KpGridW1's Left and Top moves it into the grid control's parent coordinates, so the
            ' popup sits on the cell with the cell's width.
            lstRCM.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstRCM.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstRCM.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstRCM.Visible = True
            lstRCM.Focus()
            lstRCM.TextBox1.Text = ""
            lstRCM.TextBox1.SelectionStart = 1
            ' Queues a space keystroke. It reaches whichever control has focus when it is
            ' processed, here the popup focused just above.
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PartyName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PartyName).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccName).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceNo And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceNo).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNCode And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_UnitCode And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_UnitCode).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ITCElibility And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ITCElibility).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            lstITCElig.TextBox1.Text = ""
            lstITCElig.TextBox1.SelectionStart = 1
            lstITCElig.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstITCElig.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstITCElig.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstITCElig.Visible = True
            lstITCElig.Focus()
            lstITCElig.TextBox1.Text = ""
            lstITCElig.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceDate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceDate).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtDate.TextBox1.Text = ""
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = ""
            txtDate.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxRate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxableAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        Else
            ' Moves to the next visible column in the same row, or to column 0 of the next row
            ' when no visible column follows. Every popup handler below repeats this step after
            ' writing its value.
            If e.KeyCode = Keys.Enter Then
                i = KpGridW1.Grid.CurrentCell.ColumnIndex
                j = i
                ' Scans to the right for the first cell whose Visible is True, so hidden cess or
                ' ACess columns are skipped. For example, with cess hidden, Enter on SGST Amt.
                ' (11) passes 12 to 15 and lands on ITC Elibility (16).
                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                        i = k
                        Exit For
                    End If
                Next k
                ' And binds before Or. If a visible column was found, i differs from the current
                ' column and Cells(k) (k = i after Exit For) becomes current. If none was found, i
                ' keeps the current column and the else branch goes to the next row. With 21
                ' columns, the tests against 75 do not change the outcome.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ' Recalculates every row's amounts on each key that reaches this branch, not only on
            ' Enter.
            ReCalculate()
        End If
    End Sub

    ''' <summary>
    ''' Typing a character in a popup column opens that popup with the character as its first text,
    ''' whether the cell is empty or not. This is how filled cells are edited.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) fall through without opening anything. RowColEnter handles Enter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RCMNature Then
                lstRCM.TextBox1.SelectionStart = 1
                lstRCM.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                lstRCM.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                lstRCM.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                lstRCM.Visible = True
                lstRCM.Focus()
                ' The typed key becomes the popup text. SelectionStart 1 puts the caret after it
                ' so typing continues in the popup.
                lstRCM.TextBox1.Text = e.KeyChar
                lstRCM.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PartyName Then
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
                ' For ListMaster, a space and a backspace are queued after the typed character, so
                ' the popup still receives key events and its text ends as typed.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccName Then
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' Typing on Vch. No. or HSN starts a free-text edit in txtDescription with that first
            ' character.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceNo Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNCode Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            ' Unit also gets the space-then-backspace keystrokes, the same as the ListMaster
            ' columns.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_UnitCode Then
                txtUnit.TextBox1.SelectionStart = 1
                txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtUnit.Visible = True
                txtUnit.Focus()
                txtUnit.TextBox1.Text = e.KeyChar
                txtUnit.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ITCElibility Then
                lstITCElig.TextBox1.SelectionStart = 1
                lstITCElig.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                lstITCElig.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                lstITCElig.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                lstITCElig.Visible = True
                lstITCElig.Focus()
                lstITCElig.TextBox1.Text = e.KeyChar
                lstITCElig.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceDate Then
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            ' All four numeric input columns use the same txtNumber popup seeded with the typed
            ' key.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxRate Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxableAmt Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessPer Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the txtNumber popup on Enter. It stores the value with two decimals and, for GST %,
    ''' splits it into IGST or CGST+SGST. It then updates the affected amounts, moves on and
    ''' recalculates. Other keys are ignored here.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i, j, k As Integer
        Dim buf As Double
        Dim tmpstate, tmpnum As Integer
        Dim firstval As Long
        If e.KeyCode = Keys.Enter Then
            txtNumber.Visible = False
            buf = 0
            ' tmpnum is 0 only for "Compulsory". "Service Import" and any other text count as 1,
            ' which always takes IGST.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value = "Compulsory" Then
                tmpnum = 0
            Else
                tmpnum = 1
            End If

            ' The company's state is turned into a code through C_MS.MasterName2Code and compared
            ' with the row's hidden StateCode. Equal means tmpstate 0 (same state).
            If C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.State, 56, firstval) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value Then
                tmpstate = 0
            Else
                tmpstate = 1
            End If

            ' The re-assignment of CurrentCell to the same column keeps the write on the cell
            ' being edited.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxRate Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' GST % split: Compulsory and same state give half to CGST and half to SGST, and
                ' anything else gives all of it to IGST. For example, 18 gives 9/9/0 in the same
                ' state and 0/0/18 otherwise. Only this column rewrites the split. Taxable and
                ' cess edits reuse what is stored.
                If tmpnum = 0 Then
                    If tmpstate = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0.0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
                    End If
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxableAmt Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            ' The three GST amounts are redone when the rate or the taxable amount changes. For
            ' example, taxable 1000 at CGST 9 % gives 90.00. Cess % and ACess % each redo only
            ' their own amount.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxRate Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxableAmt Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessPer Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value) / 100, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessPer Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer).Value) / 100, 2)
            End If


            ' Always true inside the outer Enter block, so the same next-visible-column step as
            ' RowColEnter runs after every commit.
            If e.KeyCode = Keys.Enter Then
                i = KpGridW1.Grid.CurrentCell.ColumnIndex
                j = i
                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                        i = k
                        Exit For
                    End If
                Next k
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ' Recalculates all rows again. This also refreshes the cess amounts after a rate or
            ' taxable change, which the block above leaves alone.
            ReCalculate()
        End If
    End Sub
    ''' <summary>
    ''' Commits the date popup. Its text is stored as typed, without parsing, and Button2 only
    ''' checks that it is not blank.
    ''' </summary>
    Private Sub VchDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i, j, k As Integer
        If e.KeyCode = Keys.Enter Then
            txtDate.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceDate Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceDate)
            End If
            KpGridW1.Focus()
            ' Focusing the grid first gives it back the current cell before the value is written
            ' into it.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            j = i
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next k
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
        ' Sits outside the Enter check, so it runs for every key event the date popup raises.
        ReCalculate()
    End Sub
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits Vch. No. or HSN text to the column that was current when the popup opened, then
    ''' moves on. No amounts depend on these columns, so no recalculation runs.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        Dim i, j, k As Integer
        If e.KeyCode = Keys.Enter Then
            txtDescription.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceNo Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceNo)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNCode Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSNCode)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            End If
            KpGridW1.Focus()

            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            j = i
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next k
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles the shared party/account popup. F3 or Alt+C adds an account, and Alt+M or Ctrl+M
    ''' modifies the one named in the text box; each then commits as if Enter were pressed. Enter
    ''' commits the typed name, and any other key returns so the popup keeps handling typing.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        Dim i, j, k As Integer
        Dim udtMaster As udtMasterAcc
        Dim firstval As Long
        ' And binds before Or, so this matches F3 alone or Alt together with C.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            ' Both the add and the modify paths exit when the user's rights in ConfUserControl
            ' deny that action.
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            ' frmAccount reports the new name through Master_F3. If it is still empty, nothing was
            ' added, so the popup stays open and nothing is written.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is narrowed to the new name and selected, so the commit below takes exactly
            ' that account.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account to modify is looked up by the name in the popup's text box. After the
            ' dialog, Master_AltM carries the possibly renamed name.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Keys other than the shortcuts and Enter end here, leaving the popup open.
            Exit Sub
        End If
        ' The commit path shared by Enter and by a finished add or modify.
        ListMaster.Visible = False
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PartyName Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PartyName)
            ' Turning the name into a code and back stores the name as the master holds it, rather
            ' than the text as typed.
            KpGridW1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0))
            ' The party's account record supplies the state. This is what lets the split below
            ' choose between same-state and other-state tax.
            udtMaster = LoadAccMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PartyName).Value, 2, 0), 0)
            ' The account's StateName, formatted with two decimals, is written to the hidden
            ' StateCode, which the split handlers compare with the company's state code.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value = KPCurrencyFormat(udtMaster.StateName, 2)
            ' The same Compulsory same-state CGST/SGST versus IGST rule as in
            ' txtNumber_Text_KeyDown, applied to the GST % already in the row. A blank or other
            ' RCM Nature leaves the percentages as they are.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value = "Compulsory" Then
                If C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.State, 56, firstval) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0.0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value = "Service Import" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
            End If
            ' GST amounts are redone from the new percentages. For example, taxable 500 at IGST 18
            ' % gives 90.00.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100, 2)
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccName Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccName)
            ' Account Name gets only the name normalization. It has no effect on tax.
            KpGridW1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0))
        End If
        KpGridW1.Focus()
        ' Recalculates before moving, so the amounts shown match the split just written.
        ReCalculate()
        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        j = i
        For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                i = k
                Exit For
            End If
        Next k
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Commits the chosen ITC Elibility text unchanged, then moves to the next visible column,
    ''' which normally wraps to the next row because columns 17 to 20 are hidden.
    ''' </summary>
    Private Sub lstITCElig_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstITCElig.Text_KeyDown
        Dim i, j, k As Integer
        If e.KeyCode = Keys.Enter Then
            lstITCElig.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ITCElibility Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ITCElibility)
                KpGridW1.Grid.CurrentCell.Value = lstITCElig.TextBox1.Text
            End If
            KpGridW1.Focus()

            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            j = i
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next k
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Commits RCM Nature, which is the first entry made for a new row. It fills every blank
    ''' numeric cell of the row with 0.00 and applies the tax split.
    ''' </summary>
    Private Sub lstRCM_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRCM.Text_KeyDown
        Dim i, j, k As Integer
        Dim firstval As Long
        If e.KeyCode = Keys.Enter Then
            lstRCM.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RCMNature Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature)
                KpGridW1.Grid.CurrentCell.Value = lstRCM.TextBox1.Text
            End If
            KpGridW1.Focus()

            ' The zero defaults are what let CDbl in the split, in ReCalculate's inputs and in
            ' Button2's insert work on a row whose numbers were never typed.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessPer).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAmt).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAmt).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(0, 2)
            End If
            ' A blank StateCode becomes 0.00 until a party is chosen. The same-state test then
            ' compares the company state code with that zero.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value = vbNullString Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value = KPCurrencyFormat(0, 2)
            End If
            ' Applies the split at once, so changing RCM Nature on a row with a rate in place
            ' moves tax between IGST and CGST+SGST.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value = "Compulsory" Then
                If C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.State, 56, firstval) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StateCode).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0.0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value) / 2
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RCMNature).Value = "Service Import" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxRate).Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0.0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0.0
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxableAmt).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100, 2)
            ' Recalculates after the split and before moving, so the cess amounts are also brought
            ' in line.
            ReCalculate()
            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            j = i
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next k
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Stores the unit name as typed. Button2 later turns it into a code through MasterName2Code,
    ''' so it must be a name the master knows.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
        Dim i, j, k As Integer
        If e.KeyCode = Keys.Enter Then
            txtUnit.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_UnitCode Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_UnitCode)
                KpGridW1.Grid.CurrentCell.Value = txtUnit.TextBox1.Text
            End If
            KpGridW1.Focus()
            i = KpGridW1.Grid.CurrentCell.ColumnIndex
            j = i
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next k
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()

        End If
    End Sub

    ' Tax amounts of every filled row from its taxable amount and the GST and cess percentages.
    Private Sub ReCalculate()
        ' Runs over all 100 rows. It skips the grid's new-row placeholder and any row whose
        ' Taxable Amt. is blank, so rows never started are left empty.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Not R.IsNewRow AndAlso CStr(R.Cells(GrdTag_TaxableAmt).Value & "") <> "" Then
                ' Commas are removed before Val because Val stops at the first character it cannot
                ' read. "1,000.00" would give 1, while "1000.00" gives 1000.
                Dim Taxable As Double = Val(Replace(CStr(R.Cells(GrdTag_TaxableAmt).Value), ",", ""))
                ' Each amount is taxable × percentage / 100, shown with two decimals, and a blank
                ' percentage counts as 0. For example, 1000 with IGST 18 gives "180.00". The
                ' percentage cells may hold numbers or text, and appending "" lets Val read
                ' either.
                R.Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(Taxable * Val(R.Cells(GrdTag_IGSTPer).Value & "") / 100, 2)
                R.Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(Taxable * Val(R.Cells(GrdTag_CGSTPer).Value & "") / 100, 2)
                R.Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(Taxable * Val(R.Cells(GrdTag_SGSTPer).Value & "") / 100, 2)
                ' Cess and additional-cess amounts are also redone for every row here, even though
                ' the popups only update them when their own percentage is edited.
                R.Cells(GrdTag_CessAmt).Value = KPCurrencyFormat(Taxable * Val(R.Cells(GrdTag_CessPer).Value & "") / 100, 2)
                R.Cells(GrdTag_ACessAmt).Value = KPCurrencyFormat(Taxable * Val(R.Cells(GrdTag_ACessPer).Value & "") / 100, 2)
            End If
        Next
    End Sub
End Class
