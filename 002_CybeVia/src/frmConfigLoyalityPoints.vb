' Edits and stores loyalty-point settings in one of the modes picked by Rectype. Rectype 1 and 2
' list Master1 entries of mastertype 5 and 6, titled item group wise and item wise. Rectype 3
' lists PreDefineParameter rows, and 0 only sets a title. On load the header fields and KpGridW1
' are filled from the LoyalityConfig rows whose V1 equals the mode, each grid row taking its saved
' V12 or 0. Grid values are typed into the floating editor txtGridNoWDec, which writes back on
' Enter. Save deletes LoyalityConfig and inserts one row per grid row, repeating the header
' values, while in mode 3 cmdTab1Down and Button1 swap editing between header and grid.
Imports System.Data.SqlClient
Imports ADODB

Public Class frmConfigLoyalityPoints

    ''' <summary>
    ''' Mode set by the caller before the form loads. Load reads it to pick the title and loaders,
    ''' and each save routine writes it into V1, which is the column every loader filters on (V1 =
    ''' 1, 2 or 3). A value outside 0 to 3 gets no title, no grid and nothing saved.
    ''' </summary>
    Public Rectype As Integer

    'Parameter
    Dim GrdTag_Param_ParamName As Integer = 0
    Dim GrdTag_Param_ParamCode As Integer = 1
    Dim GrdTag_Param_Value As Integer = 2
    ''' <summary>
    ''' Column count given to the grid, one past the last index.
    ''' </summary>
    Dim tmpGrdIndex_Param As Integer = 3

    'Item
    Dim GrdTag_Item_ItemName As Integer = 0
    Dim GrdTag_Item_ItemCode As Integer = 1
    Dim GrdTag_Item_Value As Integer = 2
    Dim tmpGrdIndex_Item As Integer = 3

    ''' <summary>
    ''' Parameter settings for the current ItemGrpCode, as returned by C_Config.LoadConfigParameter.
    ''' ParaCaption1 to 5 are the captions offered in txtParameter, and a Predefine flag of 1
    ''' decides which of them are listed.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' Group whose parameters are configured in mode 3, saved in V6. It becomes -1 when Parameter
    ''' Wise is chosen or when the chosen group's ParameterConfigType is 0.
    ''' </summary>
    Dim ItemGrpCode As Int64

    ''' <summary>
    ''' Number 1 to 5 of the caption chosen in txtParameter among ParaCaption1 to 5. It is saved in
    ''' V7 and, together with ItemGrpCode, selects the PreDefineParameter rows.
    ''' </summary>
    Dim ParameterSrno As Integer

    ''' <summary>
    ''' With PreParameterSrno, holds the pair last loaded into the grid by LoadParamterWise. While
    ''' the pair is unchanged the grid is not reloaded, so values typed into it survive a round trip
    ''' through Button1 and cmdTab1Down. Both start at 0.
    ''' </summary>
    Dim PreItemGrpCode As Int64

    Dim PreParameterSrno As Integer

    ''' <summary>
    ''' Set on the first Activated event, so the focus step there runs once although Activated fires
    ''' every time the form is returned to.
    ''' </summary>
    Dim FirstLoad As Boolean

    Public Sub New()
        InitializeComponent()
        ' Grid_CellGotFocus is wired here by AddHandler, while Grid_CellLostFocus uses a Handles
        ' clause; the two toggle the selection colour between silver and white.
        AddHandler KpGridW1.Grid_CellGotFocus, AddressOf KpGridW1_Grid_CellGotFocus
    End Sub

    Private Sub frmConfigLoyalityPoints_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Control.Focus does nothing while the form is not yet shown, so the first cell is
        ' selected on the first activation rather than in Load. Only mode 3 needs this, because
        ' there the grid is enabled during load only when saved rows exist.
        If FirstLoad = True Then Exit Sub
        FirstLoad = True
        If Me.Rectype = 3 Then
            If KpGridW1.Enabled = True And KpGridW1.Grid.RowCount > 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Param_ParamName) : KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub frmConfigLoyalityPoints_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key code 27 is Escape; YesNoClick is cleared to 0 and the form closes without saving.
        If e.KeyCode = 27 Then YesNoClick = 0 : Me.Close()
    End Sub

    Private Sub frmConfigLoyalityPoints_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Sizes the form from the shared ScreenWidth and ScreenHeight and colours the
        ' KpBackScreen1 frame. It then fills the header lists for the mode before any loader runs,
        ' because the loaders read txtConfigurePoints and txtdefaultValue.
        KpBackScreen1.frm = Me
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0 : Me.Top = 22

        KpBackScreen1.Left = 0 : KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Height = CInt(ScreenHeight - 112)
        KpBackScreen1.BackGroundScreen.Width = CInt(ScreenWidth)

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        If Rectype = 0 Then KpBackScreen1.lblTitle.Text = "Voucher Wise Points Configuration"
        If Rectype = 1 Then KpBackScreen1.lblTitle.Text = "Item Group Wise Points Configuration"
        If Rectype = 2 Then KpBackScreen1.lblTitle.Text = "Item Wise Wise Points Configuration"
        If Rectype = 3 Then KpBackScreen1.lblTitle.Text = "Paramter Wise Points Configuration"

        If Me.Rectype = 0 Then
            LoadVoucherWise()
        End If

        If Me.Rectype = 1 Then
            ' The list order is part of the stored data: V3 keeps SelectedIndex, so 0 is In
            ' Percentage (%) and 1 is Fixed Point. The unit list likewise maps V4 values 0, 1 and
            ' 2 to Main, Alt and Sub Unit. Reordering these lists changes the meaning of stored
            ' rows.
            txtConfigurePoints.ListBox1.Items.Clear()
            txtConfigurePoints.ListBox1.Items.Add("In Percentage (%)")
            txtConfigurePoints.ListBox1.Items.Add("Fixed Point")
            txtConfigurePoints.ListBox1.Text = "In Percentage (%)"
            txtConfigurePoints.TextBox1.Text = "In Percentage (%)"

            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add("Main Unit")
            txtUnit.ListBox1.Items.Add("Alt Unit")
            txtUnit.ListBox1.Items.Add("Sub Unit")
            txtUnit.ListBox1.Text = "Main Unit"
            txtUnit.TextBox1.Text = "Main Unit"

            ' The unit box is shown only for Fixed Point.
            If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                txtUnit.Visible = False
            Else
                txtUnit.Visible = True
            End If

            ' The expiry days box is shown only while the maintain flag reads Y;
            ' txtMaintainExpiryDays_Text_Change keeps this in step later.
            If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                txtExpiryDays.Visible = True
            Else
                txtExpiryDays.Visible = False
            End If

            ' Mode 1 has no point value source, group or parameter, so those boxes are hidden and
            ' their labels greyed.
            Label2.Enabled = False
            txtPointValue.Visible = False
            Label10.Enabled = False
            txtGroupName.Visible = False
            Label3.Enabled = False
            txtParameter.Visible = False


            ' LoadItemGrpWise fills every row with the default value. LoadItemGrpSaveDetails then
            ' restores the header from saved rows and rebuilds the grid with saved values, so the
            ' second call decides what is shown.
            LoadItemGrpWise()

            LoadItemGrpSaveDetails()
        End If
        If Me.Rectype = 2 Then
            txtConfigurePoints.ListBox1.Items.Clear()
            txtConfigurePoints.ListBox1.Items.Add("In Percentage (%)")
            txtConfigurePoints.ListBox1.Items.Add("Fixed Point")
            txtConfigurePoints.ListBox1.Text = "In Percentage (%)"
            txtConfigurePoints.TextBox1.Text = "In Percentage (%)"

            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add("Main Unit")
            txtUnit.ListBox1.Items.Add("Alt Unit")
            txtUnit.ListBox1.Items.Add("Sub Unit")
            txtUnit.ListBox1.Text = "Main Unit"
            txtUnit.TextBox1.Text = "Main Unit"

            If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                txtUnit.Visible = False
            Else
                txtUnit.Visible = True
            End If

            If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                txtExpiryDays.Visible = True
            Else
                txtExpiryDays.Visible = False
            End If


            ' Mode 2 offers two point value sources. The chosen index is saved in V5 and restored
            ' from it.
            txtPointValue.ListBox1.Items.Clear()
            txtPointValue.ListBox1.Items.Add("Mention Here")
            txtPointValue.ListBox1.Items.Add("Master Optional Fld")
            txtPointValue.ListBox1.Text = "Mention Here"
            txtPointValue.TextBox1.Text = "Mention Here"

            Label10.Enabled = False
            txtGroupName.Visible = False
            Label3.Enabled = False
            txtParameter.Visible = False


            LoadItemWise()
            LoadItemSaveDetails()
        End If
        If Me.Rectype = 3 Then
            ' In mode 3 the grid starts disabled, so the user first sets the header and presses
            ' cmdTab1Down. LoadParamterSaveDetails below enables the grid at once if saved rows
            ' exist.
            KpGridW1.Enabled = False

            txtConfigurePoints.ListBox1.Items.Clear()
            txtConfigurePoints.ListBox1.Items.Add("In Percentage (%)")
            txtConfigurePoints.ListBox1.Items.Add("Fixed Point")
            txtConfigurePoints.ListBox1.Text = "In Percentage (%)"
            txtConfigurePoints.TextBox1.Text = "In Percentage (%)"

            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add("Main Unit")
            txtUnit.ListBox1.Items.Add("Alt Unit")
            txtUnit.ListBox1.Items.Add("Sub Unit")
            txtUnit.ListBox1.Text = "Main Unit"
            txtUnit.TextBox1.Text = "Main Unit"

            If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                txtUnit.Visible = False
            Else
                txtUnit.Visible = True
            End If


            ' Index 0 is Parameter Wise and 1 is Group Wise. Only Group Wise shows txtGroupName,
            ' where the group is picked.
            txtPointValue.ListBox1.Items.Clear()
            txtPointValue.ListBox1.Items.Add("Parameter Wise")
            txtPointValue.ListBox1.Items.Add("Group Wise")
            txtPointValue.ListBox1.Text = "Parameter Wise"
            txtPointValue.TextBox1.Text = "Parameter Wise"

            If txtPointValue.TextBox1.Text = "Parameter Wise" Then
                txtGroupName.Visible = False
                Label10.Enabled = False
            Else
                txtGroupName.Visible = True
                Label10.Enabled = True
            End If

            If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                txtExpiryDays.Visible = True
            Else
                txtExpiryDays.Visible = False
            End If

            ' LoadParamterWise prepares the parameter columns. LoadParamterSaveDetails then sets
            ' ItemGrpCode and ParameterSrno from V6 and V7 and fills the rows with the saved
            ' values.
            LoadParamterWise()

            LoadParamterSaveDetails()
        End If
    End Sub

    ' Silver marks the selection while a grid cell has focus; the floating number editor is put away.
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtGridNoWDec.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' White while the grid lacks focus, so a selected cell does not look active while the
        ' floating editor or a header box holds focus.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Enter on an empty value cell opens txtGridNoWDec over that cell instead of moving on,
        ' and SuppressKeyPress keeps the key from reaching the grid. EnterKey_NotValid is set to
        ' true as the key press handler also does when it opens the editor.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param_Value And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Item(GrdTag_Param_Value, KpGridW1.Grid.CurrentRow.Index).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtGridNoWDec.TextBox1.Text = ""
            txtGridNoWDec.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid, so KpGridW1's Left and Top are
            ' added to place the editor over the cell on the form, and its width is set to the
            ' cell's.
            txtGridNoWDec.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridNoWDec.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridNoWDec.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridNoWDec.Visible = True
            txtGridNoWDec.Focus()
            txtGridNoWDec.TextBox1.Text = ""
            txtGridNoWDec.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item_Value And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Item(GrdTag_Item_Value, KpGridW1.Grid.CurrentRow.Index).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtGridNoWDec.TextBox1.Text = ""
            txtGridNoWDec.TextBox1.SelectionStart = 1
            txtGridNoWDec.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridNoWDec.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridNoWDec.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridNoWDec.Visible = True
            txtGridNoWDec.Focus()
            txtGridNoWDec.TextBox1.Text = ""
            txtGridNoWDec.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf e.KeyCode = Keys.Enter Then
            ' Any other Enter moves on like Tab. The loop stops at the first visible column right
            ' of the current one and leaves J there. For example, with three columns and the code
            ' column hidden, from column 0 the loop skips J = 1 and takes J = 2, so the cursor
            ' goes from the name cell to the value cell. From column 2 the loop does not run and
            ' tmpCellIndex stays 2, so the cursor goes to column 0 of the next row, or to cmdSave
            ' on the last row.
            Dim J, tmpCellIndex, Colcnt As Integer
            tmpCellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For J = CInt(KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To CInt(KpGridW1.Grid.ColumnCount - 1)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                    tmpCellIndex = J
                    Exit For
                End If
            Next J
            ' And binds tighter than Or, so the move to column J happens when a later visible
            ' column was found and the current column is not 75, or when the found column is past
            ' 75.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpCellIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
            ElseIf KpGridW1.Grid.RowCount = KpGridW1.Grid.CurrentRow.Index + 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index + 1)).Cells(0)
            End If
        End If

    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) are left to the grid and RowColEnter. Any other character typed
        ' on the value column opens txtGridNoWDec over the cell, seeded with that character and
        ' the caret after it, so typing starts a new value. The cell itself changes only when the
        ' editor takes Enter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then

        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param_Value Then
                txtGridNoWDec.TextBox1.SelectionStart = 1
                txtGridNoWDec.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridNoWDec.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridNoWDec.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGridNoWDec.Visible = True
                txtGridNoWDec.Focus()
                txtGridNoWDec.TextBox1.Text = (e.KeyChar)
                txtGridNoWDec.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item_Value Then
                txtGridNoWDec.TextBox1.SelectionStart = 1
                txtGridNoWDec.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridNoWDec.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridNoWDec.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGridNoWDec.Visible = True
                txtGridNoWDec.Focus()
                txtGridNoWDec.TextBox1.Text = (e.KeyChar)
                txtGridNoWDec.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
        End If
    End Sub

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridNoWDec.Text_KeyDown
        ' On Enter the editor hides and its text becomes the value of the grid's current cell,
        ' after which the cursor moves on the same way RowColEnter moves it.
        If e.KeyCode = Keys.Enter Then
            txtGridNoWDec.Visible = False
            If Not IsNumeric(txtGridNoWDec.TextBox1.Text) Then txtGridNoWDec.TextBox1.Text = "0"
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param_Value Then
                If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param_Value)
                    ' Percentages are capped at 100, so typing 150 stores KPCurrencyFormat(100,
                    ' 2), while 45.5 passes through unchanged. Only the upper end is checked;
                    ' Fixed Point values are written without any cap.
                    If CDbl(txtGridNoWDec.TextBox1.Text) >= 100 Then
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(100, 2)
                    Else
                        ' CDbl needs numeric text; empty or non-numeric editor text was set to 0
                        ' above.
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtGridNoWDec.TextBox1.Text), 2)
                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param_Value)
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtGridNoWDec.TextBox1.Text), 2)
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item_Value Then
                If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item_Value)
                    If CDbl(txtGridNoWDec.TextBox1.Text) >= 100 Then
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(100, 2)
                    Else
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtGridNoWDec.TextBox1.Text), 2)
                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item_Value)
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtGridNoWDec.TextBox1.Text), 2)
                End If
            End If
            ' Keys.Enter is 13, so this runs after every write-back above and uses the same
            ' next-visible-column move as RowColEnter, ending on cmdSave after the last row.
            If e.KeyCode = 13 Then
                Dim J, tmpCellIndex, Colcnt As Integer
                tmpCellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                For J = CInt(KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To CInt(KpGridW1.Grid.ColumnCount - 1)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                        tmpCellIndex = J
                        Exit For
                    End If
                Next J
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpCellIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
                ElseIf KpGridW1.Grid.RowCount = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(CInt(KpGridW1.Grid.CurrentRow.Index + 1)).Cells(0)
                End If
            End If
        End If
    End Sub

    Private Sub VchDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridDate.Text_KeyDown

    End Sub

    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridTextBox.Text_KeyDown

    End Sub

    Private Sub cmdTab1Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab1Down.Click
        ' Moves from header editing to grid editing. For modes 1 and 2 the grid is rebuilt with
        ' every value set to txtdefaultValue, which replaces both saved and typed values. For mode
        ' 3 LoadParamterWise reloads only when the group or parameter changed.
        If Me.Rectype = 0 Then
            LoadVoucherWise()
        End If
        If Me.Rectype = 1 Then
            LoadItemGrpWise()
        End If
        If Me.Rectype = 2 Then
            LoadItemWise()
        End If
        If Me.Rectype = 3 Then

            LoadParamterWise()

            ' The grid is enabled before Focus, because a disabled control cannot take focus.
            KpGridW1.Enabled = True : KpGridW1.Focus()

            ' While the grid is open the header fields are locked, so every saved row gets the
            ' header values in force when the grid was loaded.
            txtConfigurePoints.Enabled = False : txtUnit.Enabled = False : txtPointValue.Enabled = False
            txtGroupName.Enabled = False : txtParameter.Enabled = False : txtMaintainExpiryDays.Enabled = False
            txtExpiryDays.Enabled = False : txtPerPointVal.Enabled = False : txtdefaultValue.Enabled = False

            ' Only one of cmdTab1Down and Button1 is visible at a time; Button1_Click swaps them
            ' back.
            cmdTab1Down.Visible = False : Button1.Visible = True
        End If
    End Sub


    Private Sub LoadVoucherWise()

    End Sub

    Private Sub LoadItemGrpWise()
        ' Builds the three-column layout with one row per Master1 entry of mastertype 5, ordered
        ' by name and valued at txtdefaultValue. The value column is named Percentage or Value to
        ' match txtConfigurePoints.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Item
        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Name = "Item Group Name"
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Name = "Item Group Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Item_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Visible = False

        ' The 100 rows set here are dropped when RowCount is set to 0 below. The loop then grows
        ' the grid by one row per record, so the final count equals the record count, and no
        ' records leave an empty grid.
        KpGridW1.Grid.RowCount = 100

        KpGridW1.Grid.AllowUserToResizeColumns = True

        Dim rsFromVchInfo As Recordset
        Dim Rowcnt, RowIndex As Integer
        rsFromVchInfo = New Recordset
        rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
        rsFromVchInfo = C_EQ.RunSqlQueryReturn("SELECT Code,Name FROM Master1  where  mastertype=5 order by name", 1)

        Rowcnt = 0 : RowIndex = 0
        KpGridW1.Grid.RowCount = Rowcnt
        Do Until rsFromVchInfo.EOF
            Rowcnt = CInt(Rowcnt + 1)
            KpGridW1.Grid.RowCount = Rowcnt

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemName).Value = rsFromVchInfo.Fields("Name").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemCode).Value = rsFromVchInfo.Fields("Code").Value

            ' CDbl of txtdefaultValue is taken for each row and raises InvalidCastException if
            ' that text is empty or not numeric.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(txtdefaultValue.TextBox1.Text), 2)

            RowIndex = CInt(RowIndex + 1)
            rsFromVchInfo.MoveNext()
        Loop

        Dim ss As DataGridViewRow
        For Each ss In KpGridW1.Grid.Rows
            ' Row headers show 1-based numbers, so row index 0 shows 1.
            ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
        Next

    End Sub

    Private Sub LoadItemWise()

        ' Works like LoadItemGrpWise but lists Master1 entries of mastertype 6, with the columns
        ' named Item Name and Item Code.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Item
        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Name = "Item Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Item_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Visible = False

        KpGridW1.Grid.RowCount = 100

        KpGridW1.Grid.AllowUserToResizeColumns = True

        Dim rsFromVchInfo As Recordset
        Dim Rowcnt, RowIndex As Integer
        rsFromVchInfo = New Recordset
        rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
        rsFromVchInfo = C_EQ.RunSqlQueryReturn("SELECT Code,Name FROM Master1  where  mastertype=6 order by name", 1)

        Rowcnt = 0 : RowIndex = 0
        KpGridW1.Grid.RowCount = Rowcnt
        Do Until rsFromVchInfo.EOF
            Rowcnt = CInt(Rowcnt + 1)
            KpGridW1.Grid.RowCount = Rowcnt

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemName).Value = rsFromVchInfo.Fields("Name").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemCode).Value = rsFromVchInfo.Fields("Code").Value

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(txtdefaultValue.TextBox1.Text), 2)

            RowIndex = CInt(RowIndex + 1)
            rsFromVchInfo.MoveNext()
        Loop

        Dim ss As DataGridViewRow
        For Each ss In KpGridW1.Grid.Rows
            ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
        Next
    End Sub

    Private Sub LoadParamterWise()

        ' Sets up the parameter columns and fills the rows from PreDefineParameter for the current
        ' ItemGrpCode and ParameterSrno, but only when that pair differs from the one last loaded.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Param
        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).Name = "Parameter Name"
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Name = "Parameter Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Visible = False

        KpGridW1.Grid.AllowUserToResizeColumns = True

        ' ParameterSrno becomes the number of the caption equal to txtParameter's text. The checks
        ' run from 1 to 5 without stopping, so if two captions are equal the higher number wins,
        ' and if none matches ParameterSrno keeps its previous value.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        If txtParameter.TextBox1.Text = ConfigParam.ParaCaption1 Then ParameterSrno = 1
        If txtParameter.TextBox1.Text = ConfigParam.ParaCaption2 Then ParameterSrno = 2
        If txtParameter.TextBox1.Text = ConfigParam.ParaCaption3 Then ParameterSrno = 3
        If txtParameter.TextBox1.Text = ConfigParam.ParaCaption4 Then ParameterSrno = 4
        If txtParameter.TextBox1.Text = ConfigParam.ParaCaption5 Then ParameterSrno = 5

        ' Example: if the last load was group -1 with parameter 2, picking the caption of
        ' parameter 3 gives a different pair. The Pre fields become (-1, 3) and the rows are
        ' queried again with the default value. Choosing caption 3 again afterwards leaves the
        ' grid and any typed values as they were.
        If PreItemGrpCode <> ItemGrpCode Or PreParameterSrno <> ParameterSrno Then

            PreItemGrpCode = ItemGrpCode : PreParameterSrno = ParameterSrno

            KpGridW1.Grid.RowCount = 100

            Dim rsFromVchInfo As Recordset
            Dim Rowcnt, RowIndex As Integer
            rsFromVchInfo = New Recordset
            rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
            ' Both numbers are joined into the statement as text. Each PreDefineParameter row
            ' gives Name for display and MasterCode for the hidden code column.
            rsFromVchInfo = C_EQ.RunSqlQueryReturn("SELECT *  FROM PreDefineParameter where [ParameterSrno] = " & ParameterSrno & " and ItemGrpCode = " & ItemGrpCode, 1)

            Rowcnt = 0 : RowIndex = 0
            KpGridW1.Grid.RowCount = Rowcnt
            Do Until rsFromVchInfo.EOF
                Rowcnt = CInt(Rowcnt + 1)
                KpGridW1.Grid.RowCount = Rowcnt

                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_ParamName).Value = rsFromVchInfo.Fields("Name").Value
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_ParamCode).Value = rsFromVchInfo.Fields("MasterCode").Value

                ' Fresh rows all start at txtdefaultValue; the saved V12 values are only read by
                ' LoadParamterSaveDetails.
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_Value).Value = KPCurrencyFormat(CDbl(txtdefaultValue.TextBox1.Text), 2)

                RowIndex = CInt(RowIndex + 1)
                rsFromVchInfo.MoveNext()
            Loop

            Dim ss As DataGridViewRow
            For Each ss In KpGridW1.Grid.Rows
                ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
            Next
        End If

    End Sub

    Private Sub txtGroupName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.Load

    End Sub

    Private Sub txtGroupName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Enter copies the list choice into the text box and then picks the group code. A
            ' group whose ParameterConfigType is 0 gets ItemGrpCode -1, the same code Parameter
            ' Wise uses; any other group uses its own code.
            txtGroupName.TextBox1.Text = txtGroupName.ListBox1.Text

            If MasterStuctures.LoadItemGrpMaster(C_MS.MasterName2Code(txtGroupName.TextBox1.Text, 5, 0)).ParameterConfigType = 0 Then
                ItemGrpCode = -1
            Else
                ItemGrpCode = C_MS.MasterName2Code(txtGroupName.TextBox1.Text, 5, 0)
            End If

            ' ConfigParam is reloaded for the chosen code, so the listed captions are the ones
            ' LoadParamterWise later compares against. Only captions whose Predefine flag is 1 are
            ' listed, in the order 1 to 5.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            txtParameter.ListBox1.Items.Clear()
            If ConfigParam.Predefine1 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption1)
            If ConfigParam.Predefine2 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption2)
            If ConfigParam.Predefine3 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption3)
            If ConfigParam.Predefine4 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption4)
            If ConfigParam.Predefine5 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption5)


        End If
    End Sub

    Private Sub txtPointValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointValue.Load

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without saving; nothing is written to LoyalityConfig.
        Me.Close()
    End Sub

    Private Sub txtConfigurePoints_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfigurePoints.Load

    End Sub

    Private Sub txtConfigurePoints_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfigurePoints.Text_Change
        ' Both renames target column 2, because the parameter and item value indices are equal.
        ' Only the caption changes; the cell values are not converted between percentage and fixed
        ' points.
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            txtUnit.Visible = False
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Percentage"
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Percentage"
        Else
            txtUnit.Visible = True
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Value"
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Value"
        End If
    End Sub

    Private Sub txtPointValue_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPointValue.Text_Change
        ' Only mode 3 uses the point value source to show or hide the group box.
        If Me.Rectype = 3 Then
            If txtPointValue.TextBox1.Text = "Parameter Wise" Then
                txtGroupName.Visible = False
                Label10.Enabled = False
            Else
                txtGroupName.Visible = True
                Label10.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtPointValue_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPointValue.Text_KeyDown
        ' Enter on Parameter Wise sets ItemGrpCode to -1 and fills the parameter list from the -1
        ' settings at once. Group Wise only reveals txtGroupName, whose own Enter handler then
        ' sets the group and the list.
        If e.KeyCode = Keys.Enter Then
            If Me.Rectype = 3 Then
                If txtPointValue.TextBox1.Text = "Parameter Wise" Then
                    ItemGrpCode = -1

                    ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                    txtParameter.ListBox1.Items.Clear()
                    If ConfigParam.Predefine1 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption1)
                    If ConfigParam.Predefine2 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption2)
                    If ConfigParam.Predefine3 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption3)
                    If ConfigParam.Predefine4 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption4)
                    If ConfigParam.Predefine5 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption5)


                    txtGroupName.Visible = False
                    Label10.Enabled = False
                Else
                    txtGroupName.Visible = True
                    Label10.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub txtMaintainExpiryDays_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintainExpiryDays.Load

    End Sub

    Private Sub txtMaintainExpiryDays_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintainExpiryDays.Text_Change
        ' Only modes 1 to 3 react, and Y shows txtExpiryDays. The save still writes txtExpiryDays
        ' into V8 while the box is hidden.
        If Rectype = 3 Or Rectype = 2 Or Rectype = 1 Then
            If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                txtExpiryDays.Visible = True
            Else
                txtExpiryDays.Visible = False
            End If

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Reverse of cmdTab1Down for mode 3: the grid is disabled without being cleared and the
        ' header fields become editable again.
        If Me.Rectype = 3 Then

            KpGridW1.Enabled = False

            txtConfigurePoints.Enabled = True : txtUnit.Enabled = True : txtPointValue.Enabled = True
            txtGroupName.Enabled = True : txtParameter.Enabled = True : txtMaintainExpiryDays.Enabled = True
            txtExpiryDays.Enabled = True : txtPerPointVal.Enabled = True : txtdefaultValue.Enabled = True

            cmdTab1Down.Visible = True : Button1.Visible = False
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Calls the save routine for the mode and then closes. Mode 0 has no save routine, so in
        ' that mode the button only closes the form.
        If Rectype = 3 Then
            SaveParameterDetails()
        End If
        If Rectype = 2 Then
            SaveItemDetails()

        End If
        If Rectype = 1 Then
            SaveItemGrpDetails()
        End If
        Me.Close()
    End Sub


    Private Sub LoadParamterSaveDetails()
        ' Restores mode 3 from the rows whose V1 is 3 and rebuilds the grid with the saved values.
        ' With saved rows the grid opens for editing at once and the header locks; without them
        ' the grid is emptied and the header opens, as on first use.
        Dim TmpSql As String

        TmpSql = "Select V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,V11,V12,T1,T2,B1 from LoyalityConfig " & _
     " where V1 = 3 order by v2"

        Dim rsFromVchInfo As Recordset

        rsFromVchInfo = New Recordset
        rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
        rsFromVchInfo = C_EQ.RunSqlQueryReturn(TmpSql, 1)

        ' Each pass overwrites the header fields. The save writes the same header values into
        ' every row, so leaving the last row's values is the same as using any one row.
        If rsFromVchInfo.RecordCount > 0 Then
            While rsFromVchInfo.EOF = False
                ' V3, V4 and V5 hold list indices, so the list order filled in Load must match the
                ' order in use at save time. Setting SelectedIndex makes ListBox1.Text the caption
                ' copied into TextBox1.
                txtConfigurePoints.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V3").Value)
                txtConfigurePoints.TextBox1.Text = txtConfigurePoints.ListBox1.Text

                txtUnit.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V4").Value)
                txtUnit.TextBox1.Text = txtUnit.ListBox1.Text

                txtPointValue.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V5").Value)
                txtPointValue.TextBox1.Text = txtPointValue.ListBox1.Text

                ' Val turns a null or non-numeric V8 into 0, while CDbl on V9 and V10 needs a
                ' non-null number.
                txtExpiryDays.TextBox1.Text = CStr(Val(rsFromVchInfo.Fields("V8").Value))
                txtPerPointVal.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V9").Value), 2)
                txtdefaultValue.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V10").Value), 2)

                ' B1 is read as a Boolean and turned into display text by MasterTrueFalse2YesNo,
                ' which the checks below compare with Y. The save uses MasterYesNo2TrueFalse to
                ' convert back.
                txtMaintainExpiryDays.TextBox1.Text = MasterTrueFalse2YesNo(CBool(rsFromVchInfo.Fields("B1").Value))

                If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                    txtUnit.Visible = False
                Else
                    txtUnit.Visible = True
                End If



                If txtPointValue.TextBox1.Text = "Parameter Wise" Then
                    txtGroupName.Visible = False
                    Label10.Enabled = False
                Else
                    txtGroupName.Visible = True
                    Label10.Enabled = True
                End If

                If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                    txtExpiryDays.Visible = True
                Else
                    txtExpiryDays.Visible = False
                End If


                ' V6 and V7 give the group and parameter number the rows were saved for; they
                ' decide which PreDefineParameter rows are listed below.
                ItemGrpCode = CLng(rsFromVchInfo.Fields("V6").Value)
                ParameterSrno = CInt(rsFromVchInfo.Fields("V7").Value)

                rsFromVchInfo.MoveNext()
            End While

            KpGridW1.Enabled = True : KpGridW1.Focus()

            txtConfigurePoints.Enabled = False : txtUnit.Enabled = False : txtPointValue.Enabled = False
            txtGroupName.Enabled = False : txtParameter.Enabled = False : txtMaintainExpiryDays.Enabled = False
            txtExpiryDays.Enabled = False : txtPerPointVal.Enabled = False : txtdefaultValue.Enabled = False

            cmdTab1Down.Visible = False : Button1.Visible = True


        Else
            KpGridW1.Enabled = False

            ' With no saved rows the grid is emptied, so the row build below starts from nothing
            ' and the header opens for input.
            KpGridW1.Grid.RowCount = 0
            txtConfigurePoints.Enabled = True : txtUnit.Enabled = True : txtPointValue.Enabled = True
            txtGroupName.Enabled = True : txtParameter.Enabled = True : txtMaintainExpiryDays.Enabled = True
            txtExpiryDays.Enabled = True : txtPerPointVal.Enabled = True : txtdefaultValue.Enabled = True

            cmdTab1Down.Visible = True : Button1.Visible = False

        End If


        ' The saved group is checked again: if its ParameterConfigType is 0, -1 is used, as
        ' txtGroupName's Enter would choose. Without saved rows ItemGrpCode keeps the value it
        ' already had, which is 0 on first load.
        If MasterStuctures.LoadItemGrpMaster(ItemGrpCode).ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        txtParameter.ListBox1.Items.Clear()
        If ConfigParam.Predefine1 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption1)
        If ConfigParam.Predefine2 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption2)
        If ConfigParam.Predefine3 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption3)
        If ConfigParam.Predefine4 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption4)
        If ConfigParam.Predefine5 = 1 Then txtParameter.ListBox1.Items.Add(ConfigParam.ParaCaption5)

        ' Selects the caption for the restored ParameterSrno in both TextBox1 and ListBox1, so
        ' LoadParamterWise later derives the same number from txtParameter's text.
        If ParameterSrno = 1 Then txtParameter.TextBox1.Text = ConfigParam.ParaCaption1
        If ParameterSrno = 1 Then txtParameter.ListBox1.Text = ConfigParam.ParaCaption1
        If ParameterSrno = 2 Then txtParameter.TextBox1.Text = ConfigParam.ParaCaption2
        If ParameterSrno = 2 Then txtParameter.ListBox1.Text = ConfigParam.ParaCaption2
        If ParameterSrno = 3 Then txtParameter.TextBox1.Text = ConfigParam.ParaCaption3
        If ParameterSrno = 3 Then txtParameter.ListBox1.Text = ConfigParam.ParaCaption3
        If ParameterSrno = 4 Then txtParameter.TextBox1.Text = ConfigParam.ParaCaption4
        If ParameterSrno = 4 Then txtParameter.ListBox1.Text = ConfigParam.ParaCaption4
        If ParameterSrno = 5 Then txtParameter.TextBox1.Text = ConfigParam.ParaCaption5
        If ParameterSrno = 5 Then txtParameter.ListBox1.Text = ConfigParam.ParaCaption5

        ' The Pre pair is seeded only while it is still 0. The next cmdTab1Down with unchanged
        ' choices then skips LoadParamterWise's reload, and the saved values stay on screen.
        If PreItemGrpCode = 0 Then PreItemGrpCode = ItemGrpCode
        If PreParameterSrno = 0 Then PreParameterSrno = ParameterSrno

        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Param
        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).Name = "Parameter Name"
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Name = "Parameter Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Param_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Param_ParamName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Param_ParamCode).Visible = False

        KpGridW1.Grid.RowCount = 100

        KpGridW1.Grid.AllowUserToResizeColumns = True

        Dim Rowcnt, RowIndex As Integer

        Rowcnt = 0 : RowIndex = 0
        ' Rows are added one per record below, so zero matching parameters leave the grid empty.
        KpGridW1.Grid.RowCount = Rowcnt


        Dim rsFromVchInfo1 As Recordset
        rsFromVchInfo1 = New Recordset
        rsFromVchInfo1.CursorLocation = CursorLocationEnum.adUseClient
        ' vv is the V12 of the saved row whose V11 equals the parameter's MasterCode. A parameter
        ' that was never saved gives null, which shows as 0.
        rsFromVchInfo1 = C_EQ.RunSqlQueryReturn("SELECT *,(select v12 from LoyalityConfig where v11=PreDefineParameter.MasterCode) as vv FROM PreDefineParameter where [ParameterSrno] = " & ParameterSrno & " and ItemGrpCode = " & ItemGrpCode, 1)

        If rsFromVchInfo1.RecordCount > 0 Then
            While rsFromVchInfo1.EOF = False
                Rowcnt = CInt(Rowcnt + 1)
                KpGridW1.Grid.RowCount = Rowcnt

                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_ParamName).Value = rsFromVchInfo1.Fields("Name").Value
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_ParamCode).Value = rsFromVchInfo1.Fields("MasterCode").Value
                If Not IsDBNull(rsFromVchInfo1.Fields("vv").Value) Then
                    KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_Value).Value = KPCurrencyFormat(CDbl(rsFromVchInfo1.Fields("vv").Value), 2)
                Else
                    KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param_Value).Value = KPCurrencyFormat(CDbl(0), 2)
                End If

                RowIndex = CInt(RowIndex + 1)
                rsFromVchInfo1.MoveNext()
            End While

        End If

        Dim ss As DataGridViewRow
        For Each ss In KpGridW1.Grid.Rows
            ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
        Next

        ' Focus is taken only when the grid was enabled above and has rows, so an empty or locked
        ' grid leaves focus on the header.
        If KpGridW1.Enabled = True And KpGridW1.Grid.RowCount > 0 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Param_ParamName) : KpGridW1.Focus()
        End If
    End Sub

    Private Sub SaveParameterDetails()

        Dim tmpSqlStmt As String

        ' Clears the whole table, not just the rows with V1 = 3, before inserting, so afterwards
        ' LoyalityConfig holds exactly the rows of this grid.
        C_EQ.RunSqlQueryExecute("delete from LoyalityConfig", 1, 0, "")

        ' One INSERT per grid row, using the column mapping LoadParamterSaveDetails reads back. V1
        ' is the mode and V2 the row index, which is the load order. V3 to V5 are list indices, V6
        ' the group, V7 the parameter number, V8 the expiry days, V9 the per-point value and V10
        ' the default value. V11 holds the code, V12 the grid value, T1 the code with a fixed
        ' prefix, T2 the name and B1 the expiry flag.
        For I = 0 To CInt(KpGridW1.Grid.Rows.Count - 1)

            tmpSqlStmt = "insert into LoyalityConfig ([V1],[V2],[V3],[V4],[V5],[V6],[V7],[V8],[V9],[V10],[V11],[V12],[T1],[T2],[B1]) "
            tmpSqlStmt = tmpSqlStmt & " values ( "

            tmpSqlStmt = tmpSqlStmt & " " & Rectype & " "
            tmpSqlStmt = tmpSqlStmt & " ," & I & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtConfigurePoints.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtUnit.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtPointValue.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(ItemGrpCode) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(ParameterSrno) & " "
            ' Val reads the leading number and gives 0 for empty or non-numeric text, so "30 days"
            ' is saved as 30.
            tmpSqlStmt = tmpSqlStmt & " ," & Val(txtExpiryDays.TextBox1.Text) & " "
            ' The Double becomes text in the invariant culture. The statement expects a period as
            ' decimal separator, since 12,5 would read as two values.
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtPerPointVal.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtdefaultValue.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            ' The code goes into the statement without quotes, so it has to be numeric; it came
            ' from MasterCode when the grid was built.
            tmpSqlStmt = tmpSqlStmt & " ," & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param_ParamCode).Value & " "
            ' CDbl parses the formatted cell text in the current culture before the invariant
            ' ToString writes it with a period.
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param_Value).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ,'@#@#@#" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param_ParamCode).Value & "' "
            ' Quotes in the name are doubled so the text literal stays closed: Men's Wear becomes
            ' 'Men''s Wear'.
            tmpSqlStmt = tmpSqlStmt & " ,'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param_ParamName).Value), "'", "''") & "' "

            ' The text returned by MasterYesNo2TrueFalse is placed directly as the B1 value.
            tmpSqlStmt = tmpSqlStmt & " ," & MasterYesNo2TrueFalse(txtMaintainExpiryDays.TextBox1.Text) & " "

            tmpSqlStmt = tmpSqlStmt & " ) "
            C_EQ.RunSqlQueryExecute(tmpSqlStmt, 1, 0, "")
        Next I
    End Sub

    ''' <summary>
    ''' Restores mode 2 from the rows with V1 = 2, then lists Master1 entries of mastertype 6 with
    ''' each item's saved V12, or 0 when none was saved. V6 and V7 are not read, since
    ''' SaveItemDetails writes 0 into them.
    ''' </summary>
    Private Sub LoadItemSaveDetails()
        Dim TmpSql As String

        TmpSql = "Select V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,V11,V12,T1,T2,B1 from LoyalityConfig " & _
     " where V1 = 2 order by v2"

        Dim rsFromVchInfo As Recordset

        rsFromVchInfo = New Recordset
        rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
        rsFromVchInfo = C_EQ.RunSqlQueryReturn(TmpSql, 1)

        If rsFromVchInfo.RecordCount > 0 Then
            While rsFromVchInfo.EOF = False
                txtConfigurePoints.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V3").Value)
                txtConfigurePoints.TextBox1.Text = txtConfigurePoints.ListBox1.Text

                txtUnit.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V4").Value)
                txtUnit.TextBox1.Text = txtUnit.ListBox1.Text

                ' The point value source is restored from V5; mode 2 is the only item mode that
                ' saves a real index there.
                txtPointValue.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V5").Value)
                txtPointValue.TextBox1.Text = txtPointValue.ListBox1.Text

                txtExpiryDays.TextBox1.Text = CStr(Val(rsFromVchInfo.Fields("V8").Value))
                txtPerPointVal.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V9").Value), 2)
                txtdefaultValue.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V10").Value), 2)

                txtMaintainExpiryDays.TextBox1.Text = MasterTrueFalse2YesNo(CBool(rsFromVchInfo.Fields("B1").Value))

                If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                    txtUnit.Visible = False
                Else
                    txtUnit.Visible = True
                End If


                If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                    txtExpiryDays.Visible = True
                Else
                    txtExpiryDays.Visible = False
                End If

                rsFromVchInfo.MoveNext()
            End While

        End If

        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Item
        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Name = "Item Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Item_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Visible = False

        KpGridW1.Grid.RowCount = 100

        KpGridW1.Grid.AllowUserToResizeColumns = True

        Dim rsFromVchInfo1 As Recordset
        Dim Rowcnt, RowIndex As Integer
        rsFromVchInfo1 = New Recordset
        rsFromVchInfo1.CursorLocation = CursorLocationEnum.adUseClient
        ' vv is the V12 of the saved row whose V11 equals the item's code, and it shows as 0 when
        ' no such row exists.
        rsFromVchInfo1 = C_EQ.RunSqlQueryReturn("SELECT Code,Name,(select v12 from LoyalityConfig where v11=Master1.code) as vv FROM Master1  where  mastertype=6 order by name", 1)

        Rowcnt = 0 : RowIndex = 0
        KpGridW1.Grid.RowCount = Rowcnt
        Do Until rsFromVchInfo1.EOF
            Rowcnt = CInt(Rowcnt + 1)
            KpGridW1.Grid.RowCount = Rowcnt

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemName).Value = rsFromVchInfo1.Fields("Name").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemCode).Value = rsFromVchInfo1.Fields("Code").Value

            If Not IsDBNull(rsFromVchInfo1.Fields("vv").Value) Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(rsFromVchInfo1.Fields("vv").Value), 2)
            Else
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(0), 2)
            End If

            RowIndex = CInt(RowIndex + 1)
            rsFromVchInfo1.MoveNext()
        Loop

        Dim ss As DataGridViewRow
        For Each ss In KpGridW1.Grid.Rows
            ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
        Next

        ' Unlike mode 3, the enabled state is not changed here, so the first cell is focused
        ' whenever the grid is already enabled.
        If KpGridW1.Enabled = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Item_ItemName) : KpGridW1.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Restores mode 1 from the rows with V1 = 1. V5 is not read, since SaveItemGrpDetails writes 0
    ''' there and mode 1 hides txtPointValue. The grid then lists Master1 entries of mastertype 5
    ''' with their saved V12 values, defaulting to 0.
    ''' </summary>
    Private Sub LoadItemGrpSaveDetails()
        Dim TmpSql As String

        TmpSql = "Select V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,V11,V12,T1,T2,B1 from LoyalityConfig " & _
     " where V1 = 1 order by v2"

        Dim rsFromVchInfo As Recordset

        rsFromVchInfo = New Recordset
        rsFromVchInfo.CursorLocation = CursorLocationEnum.adUseClient
        rsFromVchInfo = C_EQ.RunSqlQueryReturn(TmpSql, 1)

        If rsFromVchInfo.RecordCount > 0 Then
            While rsFromVchInfo.EOF = False
                txtConfigurePoints.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V3").Value)
                txtConfigurePoints.TextBox1.Text = txtConfigurePoints.ListBox1.Text

                txtUnit.ListBox1.SelectedIndex = CInt(rsFromVchInfo.Fields("V4").Value)
                txtUnit.TextBox1.Text = txtUnit.ListBox1.Text

                txtExpiryDays.TextBox1.Text = CStr(Val(rsFromVchInfo.Fields("V8").Value))
                txtPerPointVal.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V9").Value), 2)
                txtdefaultValue.TextBox1.Text = KPCurrencyFormat(CDbl(rsFromVchInfo.Fields("V10").Value), 2)

                txtMaintainExpiryDays.TextBox1.Text = MasterTrueFalse2YesNo(CBool(rsFromVchInfo.Fields("B1").Value))

                If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
                    txtUnit.Visible = False
                Else
                    txtUnit.Visible = True
                End If

                If txtMaintainExpiryDays.TextBox1.Text = "Y" Then
                    txtExpiryDays.Visible = True
                Else
                    txtExpiryDays.Visible = False
                End If


                rsFromVchInfo.MoveNext()
            End While

        End If

        KpGridW1.Grid.ColumnCount = tmpGrdIndex_Item
        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Name = "Item Code"
        If txtConfigurePoints.TextBox1.Text = "In Percentage (%)" Then
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Percentage"
        Else
            KpGridW1.Grid.Columns(GrdTag_Item_Value).Name = "Value"
        End If

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item_Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Item_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Item_Value).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Item_ItemCode).Visible = False

        KpGridW1.Grid.RowCount = 100

        KpGridW1.Grid.AllowUserToResizeColumns = True

        Dim rsFromVchInfo1 As Recordset
        Dim Rowcnt, RowIndex As Integer
        rsFromVchInfo1 = New Recordset
        rsFromVchInfo1.CursorLocation = CursorLocationEnum.adUseClient
        ' The group code in Master1 is matched against V11, where SaveItemGrpDetails stores each
        ' row's code.
        rsFromVchInfo1 = C_EQ.RunSqlQueryReturn("SELECT Code,Name,(select v12 from LoyalityConfig where v11=Master1.code) as vv FROM Master1  where  mastertype=5 order by name", 1)

        Rowcnt = 0 : RowIndex = 0
        KpGridW1.Grid.RowCount = Rowcnt
        Do Until rsFromVchInfo1.EOF
            Rowcnt = CInt(Rowcnt + 1)
            KpGridW1.Grid.RowCount = Rowcnt

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemName).Value = rsFromVchInfo1.Fields("Name").Value
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_ItemCode).Value = rsFromVchInfo1.Fields("Code").Value

            If Not IsDBNull(rsFromVchInfo1.Fields("vv").Value) Then
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(rsFromVchInfo1.Fields("vv").Value), 2)
            Else
                KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Item_Value).Value = KPCurrencyFormat(CDbl(0), 2)
            End If

            RowIndex = CInt(RowIndex + 1)
            rsFromVchInfo1.MoveNext()
        Loop

        Dim ss As DataGridViewRow
        For Each ss In KpGridW1.Grid.Rows
            ss.HeaderCell.Value = String.Format("{0}", ss.Index + 1)
        Next

        If KpGridW1.Enabled = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Item_ItemName) : KpGridW1.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Uses the same delete-then-insert as SaveParameterDetails, but writes V5, V6 and V7 as 0, has
    ''' no T2 column and puts the group name in T1.
    ''' </summary>
    Private Sub SaveItemGrpDetails()

        Dim tmpSqlStmt As String

        ' The whole table is cleared first, so each grid row becomes one new row whose V2 equals
        ' its index.
        C_EQ.RunSqlQueryExecute("delete from LoyalityConfig", 1, 0, "")

        For I = 0 To CInt(KpGridW1.Grid.Rows.Count - 1)

            tmpSqlStmt = "insert into LoyalityConfig ([V1],[V2],[V3],[V4],[V5],[V6],[V7],[V8],[V9],[V10],[V11],[V12],[T1],[B1]) "
            tmpSqlStmt = tmpSqlStmt & " values ( "

            tmpSqlStmt = tmpSqlStmt & " " & Rectype & " "
            tmpSqlStmt = tmpSqlStmt & " ," & I & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtConfigurePoints.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtUnit.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(0) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(0) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(0) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & Val(txtExpiryDays.TextBox1.Text) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtPerPointVal.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtdefaultValue.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_ItemCode).Value & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_Value).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ,'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_ItemName).Value), "'", "''") & "' "

            tmpSqlStmt = tmpSqlStmt & " ," & MasterYesNo2TrueFalse(txtMaintainExpiryDays.TextBox1.Text) & " "

            tmpSqlStmt = tmpSqlStmt & " ) "
            C_EQ.RunSqlQueryExecute(tmpSqlStmt, 1, 0, "")
        Next I
    End Sub

    ''' <summary>
    ''' Works like SaveItemGrpDetails but keeps the point value source index in V5. V11 holds the
    ''' item code that LoadItemSaveDetails matches against Master1.code.
    ''' </summary>
    Private Sub SaveItemDetails()

        Dim tmpSqlStmt As String

        C_EQ.RunSqlQueryExecute("delete from LoyalityConfig", 1, 0, "")

        For I = 0 To CInt(KpGridW1.Grid.Rows.Count - 1)

            tmpSqlStmt = "insert into LoyalityConfig ([V1],[V2],[V3],[V4],[V5],[V6],[V7],[V8],[V9],[V10],[V11],[V12],[T1],[B1]) "
            tmpSqlStmt = tmpSqlStmt & " values ( "

            tmpSqlStmt = tmpSqlStmt & " " & Rectype & " "
            tmpSqlStmt = tmpSqlStmt & " ," & I & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtConfigurePoints.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtUnit.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(txtPointValue.ListBox1.SelectedIndex) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(0) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CStr(0) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & Val(txtExpiryDays.TextBox1.Text) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtPerPointVal.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(txtdefaultValue.TextBox1.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            ' The item code is inserted without quotes and comes from Master1's Code column when
            ' the grid was built.
            tmpSqlStmt = tmpSqlStmt & " ," & KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_ItemCode).Value & " "
            tmpSqlStmt = tmpSqlStmt & " ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_Value).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
            ' Quotes in the item name are doubled so the literal written to T1 stays closed.
            tmpSqlStmt = tmpSqlStmt & " ,'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_Item_ItemName).Value), "'", "''") & "' "

            tmpSqlStmt = tmpSqlStmt & " ," & MasterYesNo2TrueFalse(txtMaintainExpiryDays.TextBox1.Text) & " "

            tmpSqlStmt = tmpSqlStmt & " ) "
            C_EQ.RunSqlQueryExecute(tmpSqlStmt, 1, 0, "")
        Next I
    End Sub
End Class
