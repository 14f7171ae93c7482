' Edits how one item line is packed, as a modal grid. Rows are read from tran2pack for FormID and
' ItemGridSrno into a fixed 999-row grid, and each row's srno stays equal to its grid index plus
' one. An empty Item Name cell opens a type-ahead pick list of pending items or references. Enter
' on Main Unit or in the number editor derives the alt and sub quantities and the amount, then
' refreshes the totals shown in labels under the grid. Inserting or deleting a row renumbers the
' saved srno values. Save warns while the Main Qty total differs from MainQty, and the shared
' fields carry the result back.
Imports ADODB
Imports GALRAZO
Partial Public Class FrmPendPackList

    'Inventory details
    Public FormID As String
    ''' <summary>
    ''' Set while the left button is held on the title label. MouseMove only moves the form while
    ''' this is True.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured on MouseDown together with mousey.
    ''' The form then keeps the same point under the cursor while it is dragged.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Pending voucher passed to loadPendingItemData when the item pick list is built, which
    ''' happens for any temVchType other than VchItemRef.
    ''' </summary>
    Public Vchcode As Long
    ''' <summary>
    ''' Voucher code used in the stock balance lookups and handed to the parameter form as
    ''' tmpVchCode.
    ''' </summary>
    Public ModVchCode As Long
    ''' <summary>
    ''' Target quantities shown in Label1 on load. Only MainQty is checked: Save compares it with
    ''' the Main Qty total, and Enter on an empty next row jumps to Save when the two are equal.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public Vchtype As Long
    ''' <summary>
    ''' Passed together with MCCode and ModVchCode to GetStk_Balance when a typed quantity is
    ''' checked against stock.
    ''' </summary>
    Public Vchdate As Date
    Public MCCode As Long
    ''' <summary>
    ''' Given to the parameter form both as SupplierCode and as PartyCode.
    ''' </summary>
    Public PartyCode As Long
    Public BinCode As Long
    ''' <summary>
    ''' Together with FormID, selects this item's rows in tran2pack. Every query in this form
    ''' filters on both, so rows of other item lines of the same form are not read or renumbered.
    ''' </summary>
    Public ItemGridSrno As Long
    ''' <summary>
    ''' Passed unchanged to the pending list loaders. The parameter form instead gets the current
    ''' grid row index as its LotGridSrno.
    ''' </summary>
    Public LotGridSrno As Long
    ''' <summary>
    ''' When this is exactly VchItemRef, the Item Name picker lists pending references keyed by
    ''' temRefCode. Any other value lists pending items of Vchcode.
    ''' </summary>
    Public temVchType As String
    Public temRefCode As String
    ''' <summary>
    ''' Shared by every instance of the form. Values written just before closing can therefore still
    ''' be read after the dialog is disposed, and each close overwrites what the previous one left.
    ''' </summary>
    Public Shared tmpItemMainQty As Double = 0
    Public Shared tmpItemAltQty As Double = 0
    Public Shared tmpItemSubQty As Double = 0
    Public Shared tmpItemGrdAmt As Double = 0
    Public Shared tmpItemMainUnit As String = ""
    Public Shared tmpItemAltUnit As String = ""
    Public Shared tmpItemSubUnit As String = ""

#Region "Item Setting"
    ''' <summary>
    ''' Column indexes of KpGridW1. Load names, sizes and hides columns through these values, and
    ''' every cell access uses them, so they fix the grid's column order.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_ItemMQty As Integer = 1
    Dim GrdTag_ItemMUnit As Integer = 2
    Dim GrdTag_ItemAQty As Integer = 3
    Dim GrdTag_ItemAUnit As Integer = 4
    Dim GrdTag_ItemSQty As Integer = 5
    Dim GrdTag_ItemSUnit As Integer = 6
    Dim GrdTag_LotNumber As Integer = 7
    Dim GrdTag_UBC As Integer = 8
    Dim GrdTag_Param1 As Integer = 9
    Dim GrdTag_Param2 As Integer = 10
    Dim GrdTag_Param3 As Integer = 11
    Dim GrdTag_Param4 As Integer = 12
    Dim GrdTag_Param5 As Integer = 13
    Dim GrdTag_ItemCode As Integer = 14
    Dim GrdTag_ItemMCode As Integer = 15
    Dim GrdTag_ItemACode As Integer = 16
    Dim GrdTag_ItemSCode As Integer = 17
    Dim GrdTag_Param1Code As Integer = 18
    Dim GrdTag_Param2Code As Integer = 19
    Dim GrdTag_Param3Code As Integer = 20
    Dim GrdTag_Param4Code As Integer = 21
    Dim GrdTag_Param5Code As Integer = 22
    Dim GrdTag_Sr1 As Integer = 23
    Dim GrdTag_Sr2 As Integer = 24
    Dim GrdTag_Price As Integer = 25
    Dim GrdTag_Amount As Integer = 26
    Dim GrdTag_ConFTypeAU As Integer = 27
    Dim GrdTag_ConFAU As Integer = 28
    Dim GrdTag_ConFTypeSU As Integer = 29
    Dim GrdTag_ConFSU As Integer = 30
    Dim GrdTag_TrackID As Integer = 31
    Dim GrdTag_ItemMRP As Integer = 32
    Dim GrdTag_Supplier As Integer = 33
    Dim GrdTag_SerialNumber As Integer = 34
    Dim GrdTag_Batch As Integer = 35
    Dim GrdTag_RefCode As Integer = 36
    ''' <summary>
    ''' Not a column. It is one past the highest index (36) and is used as the grid's ColumnCount on
    ''' load, so adding a column means giving it an index below this and raising this value.
    ''' </summary>
    Dim GrdTag_ColumIndex As Integer = 37
#End Region

    ''' <summary>
    ''' Comma-separated lists of the Sr1 and Sr2 values (or the RefCode values) held by the other
    ''' filled rows. They are rebuilt before each pick list is loaded and start from a placeholder
    ''' pair, so the string is not empty even when no other row is filled.
    ''' </summary>
    Dim Collection_Reference1 As String = "-99999,-99999"
    Dim Collection_Reference2 As String = "-99999,-99999"

    ''' <summary>
    ''' Handlers are attached after InitializeComponent because the grid and the list only exist
    ''' once it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler KpGridW1.RowColKeyPress, AddressOf KpGridW1_RowColKeyPress
        AddHandler ParameterList.KeyDown, AddressOf ParameterList_KeyDown
    End Sub

    ''' <summary>
    ''' Records where the cursor sits inside the form. Example: form Left 100 and cursor X 150 give
    ''' mousex 50; when the cursor reaches X 260, MouseMove sets Left to 210.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Ends dragging. Without this, the form would keep following the cursor over the label after
    ''' the button is released.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Escape works in two steps. If the pick text box or the list is open, it only hides them and
    ''' returns focus to the grid. With neither open, it closes the form.
    ''' </summary>
    Private Sub FrmPendPackList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape And (txtRefList.Visible = True Or ParameterList.Visible = True) Then
            If txtRefList.Visible = True Then txtRefList.Visible = False
            If ParameterList.Visible = True Then ParameterList.Visible = False
            KpGridW1.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' The Save shortcuts (Ctrl+S, Alt+S, F2) do nothing while the Save button is disabled. And
        ' binds tighter than Or, so each S test pairs only with its own modifier.
        If cmdSave.Enabled = False Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid before any data arrives: columns with their names, widths and alignment,
    ''' then 999 rows, then the saved rows. The total labels are placed using the current row, which
    ''' exists only once RowCount is set.
    ''' </summary>
    Private Sub FrmPendPackList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ColumnCount 37 gives indexes 0 to 36, which covers every GrdTag index.
        KpGridW1.Grid.ColumnCount = GrdTag_ColumIndex
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_ItemMQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_ItemMUnit).Name = "Main Unit"
        KpGridW1.Grid.Columns(GrdTag_ItemAQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_ItemAUnit).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_ItemSQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_ItemSUnit).Name = "Sub Unit"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_UBC).Name = "UBC"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "GrdTag_ItemCode"
        KpGridW1.Grid.Columns(GrdTag_ItemMCode).Name = "GrdTag_ItemMCode"
        KpGridW1.Grid.Columns(GrdTag_ItemACode).Name = "GrdTag_ItemACode"
        KpGridW1.Grid.Columns(GrdTag_ItemSCode).Name = "GrdTag_ItemSCode"
        KpGridW1.Grid.Columns(GrdTag_Param1Code).Name = "GrdTag_Param1Code"
        KpGridW1.Grid.Columns(GrdTag_Param2Code).Name = "GrdTag_Param2Code"
        KpGridW1.Grid.Columns(GrdTag_Param3Code).Name = "GrdTag_Param3Code"
        KpGridW1.Grid.Columns(GrdTag_Param4Code).Name = "GrdTag_Param4Code"
        KpGridW1.Grid.Columns(GrdTag_Param5Code).Name = "GrdTag_Param5Code"
        KpGridW1.Grid.Columns(GrdTag_Sr1).Name = "GrdTag_Sr1"
        KpGridW1.Grid.Columns(GrdTag_Sr2).Name = "GrdTag_Sr2"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "GrdTag_Refcode"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_TrackID).Name = "GrdTag_TrackID"
        KpGridW1.Grid.Columns(GrdTag_ItemMRP).Name = "GrdTag_ItemMRP"
        KpGridW1.Grid.Columns(GrdTag_Supplier).Name = "GrdTag_Supplier"
        KpGridW1.Grid.Columns(GrdTag_SerialNumber).Name = "GrdTag_SerialNumber"
        KpGridW1.Grid.Columns(GrdTag_Batch).Name = "GrdTag_Batch"

        ' After all the Visible = False lines below, only Item Name, Main Qty, Main Unit, Price
        ' and Amount remain on screen. The hidden columns hold codes, conversion data and
        ' reference values that the row carries but does not display.
        KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemMRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SerialNumber).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 300
        KpGridW1.Grid.Columns(GrdTag_ItemMQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemMUnit).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemAQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemAUnit).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemSQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemSUnit).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
        KpGridW1.Grid.Columns(GrdTag_UBC).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemMCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemACode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemSCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1Code).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param2Code).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param3Code).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param4Code).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param5Code).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100

        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemMQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ItemMUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemAQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ItemAUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemSQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ItemSUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_LotNumber).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_UBC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemMCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemACode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemSCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1Code).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2Code).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3Code).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4Code).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5Code).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_ItemAQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSUnit).Visible = False

        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        KpGridW1.Grid.Columns(GrdTag_UBC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemMCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemACode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Sr1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Sr2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False

        lblAltQty.Visible = False
        lblSubQty.Visible = False

        ' The row count is fixed, so rows are never added as the user goes. Saved rows are limited
        ' to 999, which is also the srno range (1 to 999) that the database updates below 1000
        ' renumber.
        KpGridW1.Grid.RowCount = 999


        ' Headers are 1-based for display, the same number as the srno stored in tran2pack for the
        ' row (row index + 1).
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' Sorting is disabled because a row's position is its srno in tran2pack. A sorted grid
        ' would no longer line up with the saved rows.
        For Colno As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(Colno).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Shows the target quantities. The alt and sub parts appear only when the inventory
        ' configuration enables those units, each formatted with its own configured decimals.
        Label1.Text = "Main Qty : " & GlobalConstant.KPCurrencyFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then Label1.Text = Label1.Text & " Alt Qty : " & GlobalConstant.KPCurrencyFormat(AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then Label1.Text = Label1.Text & " Sub Qty : " & GlobalConstant.KPCurrencyFormat(SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

        KpGridW1.Focus()

        ' GetCellDisplayRectangle is relative to the grid, so KpGridW1.Left is added to put each
        ' total label right under its column in form coordinates. Only the horizontal position and
        ' width are set.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemMQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemMQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemAQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemAQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemSQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ItemSQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Runs last so the grid already has its columns and rows, and so the RecalculateGrid call
        ' inside it fills the labels positioned just above.
        LoadGridModify()
    End Sub

    ''' <summary>
    ''' Type-ahead search over ParameterList. Each key builds a prefix, selects the first item whose
    ''' text starts with it (ignoring case), scrolls to that item and hands focus to the list.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Enter is left to other handlers and never becomes part of the prefix.
        If Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        ' With the caret at the start, the box is emptied first, so typing there always begins a
        ' new prefix instead of inserting in front of old text.
        If txtRefList.SelectionStart = 0 Then
            txtRefList.Text = ""
        End If
        If Not e.KeyChar = Chr(Keys.Back) Then
            For Each Me_List As ListViewItem In ParameterList.Items
                ' At KeyPress time the text does not yet hold the typed key, so the key is
                ' appended. Example: text PA and key C search for PAC, which matches an item PACK
                ' 10 but not PAPER.
                If Mid(UCase(Me_List.Text), 1, Len(txtRefList.Text & e.KeyChar)) = UCase(txtRefList.Text & e.KeyChar) Then
                    ParameterList.Items(Me_List.Index).Selected = True
                    ParameterList.Items(Me_List.Index).EnsureVisible()
                    ParameterList.Focus()
                    Exit Sub
                End If
            Next
        Else
            ' On Backspace the prefix is the text less its last character, as the deletion leaves it.
            For Each Me_List As ListViewItem In ParameterList.Items
                ' With one character of text or none, the length is clamped to 0. The empty prefix
                ' then matches any item, so the first item is selected.
                If Mid(UCase(Me_List.Text), 1, Math.Max(Len(txtRefList.Text) - 1, 0)) = UCase(Mid(txtRefList.Text, 1, Math.Max(Len(txtRefList.Text) - 1, 0))) Then
                    ParameterList.Items(Me_List.Index).Selected = True
                    ParameterList.Items(Me_List.Index).EnsureVisible()
                    ParameterList.Focus()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list drawn above the grid and the other controls it overlaps while it has focus.
    ''' </summary>
    Private Sub ParameterList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterList.GotFocus
        ParameterList.BringToFront()
    End Sub

    ''' <summary>
    ''' Derives the alt and sub quantities from the main quantity when ColNumber is the Main Qty
    ''' column, then sets Amount whatever the column. Results here use two decimals, whereas
    ''' CalculateRow follows the configured decimals. The unit/unit text in the ConFType cells,
    ''' built in LoadGridModify, decides between multiplying and dividing.
    ''' </summary>
    Private Sub GridCellEditCalculateQty(ByRef ColNumber As Integer, ByVal currentRowIndex As Integer)
        If ColNumber = GrdTag_ItemMQty Then
            ' Example with alt unit BOX, main unit PCS, ConFTypeAU BOX/PCS, ConFAU 12 and main qty
            ' 2: the alt qty becomes 24. Any other type text divides instead, so 2 / 12 gives
            ' 0.17.
            If KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMUnit).Value Then
                KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMQty).Value / KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            End If
            ' Sub/Main multiplies the main qty by ConFSU, and Alt/Sub and Main/Sub divide the alt
            ' or main qty by it. Any other text, such as Sub/Alt, multiplies the alt qty. These
            ' branches use the alt qty just written above, so the alt step must come first.
            If (KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMUnit).Value) Then
                KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMQty).Value, 2)
            Else
                If KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSUnit).Value Then
                    KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAQty).Value / KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                Else
                    If KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSUnit).Value Then
                        KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMQty).Value / KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    Else
                        KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemAQty).Value, 2)
                    End If
                End If
            End If
        End If
        ' Amount is always Price times Main Qty at two decimals, whichever column changed.
        KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_Price).Value * KpGridW1.Grid.Rows(currentRowIndex).Cells(GrdTag_ItemMQty).Value, 2)
    End Sub

    ''' <summary>
    ''' Removes the saved pack row whose srno is this grid row's number (index + 1), then shifts every
    ''' later row down by one so srno keeps matching the row number. The delete has to run before the
    ''' shift; if the order were reversed, the row moved into this slot would be deleted instead.
    ''' Example: deleting srno 2 of saved rows 1 to 5 leaves rows 1, 2, 3 and 4, with old rows 3, 4
    ''' and 5 now at 2, 3 and 4.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        C_EQ.RunTmpSqlQueryExecute("delete from tran2pack where ItemGridSrno = " & ItemGridSrno & " and FormID = '" & Replace(FormID, "'", "''") & "' and srno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        ' Only srno values below 1000 are renumbered. Saved rows numbered 1000 or more are left as
        ' they are.
        C_EQ.RunTmpSqlQueryExecute("UPDATE tran2pack SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and SrNo < 1000  and FormID = '" & Replace(FormID, "'", "''") & "' and ItemGridSrno = " & ItemGridSrno & " ", 1)
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Opens a gap in the saved numbering for the row being inserted. The test SrNo &gt; index is
    ''' the same as SrNo &gt;= index + 1, the new row's own srno. Example: inserting at grid index 2
    ''' moves saved srno 3, 4 and 5 to 4, 5 and 6, leaving 3 free.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        GlobalConstant.KP_Query("UPDATE tran2pack SET SrNo = SrNo + 1 where SrNo > ? and SrNo < 1000 and FormID = ? and ItemGridSrno = ?", 2, KpGridW1.Grid.CurrentRow.Index, FormID, ItemGridSrno)
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Key handling for the grid. F7 refreshes the totals, F9 removes the current row's saved
    ''' entry, and an empty Item Name cell opens the pick list. Otherwise the Main Unit column gets
    ''' extra handling on Enter, and Enter then moves to the next visible cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If e.KeyCode = Keys.F7 Then
            RecalculateGrid()
        ElseIf e.KeyCode = Keys.F9 Then
            ' Reuses the delete handler, so the same srno removal and renumbering run as for the
            ' grid's own row delete.
            KpGridW1_Row_DeleteRow(sender)
            RecalculateGrid()
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemName).Value) = 0) Then
            ' Both branches first rebuild Collection_Reference1 and 2 from the other rows, then
            ' fill ParameterList. The reference branch collects RefCode values and uses
            ' temRefCode; the item branch collects Sr1 and Sr2 values and uses Vchcode.
            If temVchType = "VchItemRef" Then
                RefDetailsListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
                loadPendingRefDetails(ParameterList, temRefCode, Collection_Reference1, Collection_Reference2, ItemGridSrno, LotGridSrno, FormID)
            Else

                ParameterListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
                loadPendingItemData(ParameterList, Vchcode, Collection_Reference1, Collection_Reference2, ItemGridSrno, LotGridSrno, FormID)
            End If


            txtRefList.Text = ""
            ' On empty text the caret can only land at 0, so txtRefList_KeyPress clears the box on
            ' the first key and starts a fresh prefix.
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            ' The text box is laid exactly over the current cell, using the grid-relative
            ' rectangle plus the grid's offset. The list sits 5 pixels below it and spans the
            ' grid's full width.
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            ParameterList.Left = KpGridW1.Left
            ParameterList.Top = txtRefList.Top + txtRefList.Height + 5
            ParameterList.Visible = True
            ParameterList.Width = KpGridW1.Width
            ' Focus moves into the list, with its first item selected, only when the loader
            ' returned items. Otherwise it stays in the text box.
            If ParameterList.Items.Count > 0 And ParameterList.Visible = True Then
                ParameterList.TopItem.Selected = True
                ParameterList.Focus()
            End If
        Else
            ' Enter on Main Unit of a row that has an item fetches the item's master data, asks
            ' for alt and sub quantities, refreshes the row and the totals, then offers the
            ' parameter form. The order matters because callParameter reads the quantities and
            ' factors that callAltSubQty writes.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMUnit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) > 0) Then
                Dim Itm As NewMasterService.udtMasterItem
                Dim bItemCode As Long = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemCode).Value
                Dim vNewItemName As String = ""
                Dim vNewItemFetched As Boolean = False
                Dim vItemcode As Long = 0
                Dim vRateCode As Long = 9
                Dim vVchDate As Date = Nothing
                Dim vLID As Integer = 0
                Dim vTxn As Boolean = False
                Dim vAppCode As Long = 0
                Dim vIsGrpITm As Boolean = False
                Dim vGrpCode As Boolean = False
                Dim vModuleCode As Long = 201
                Dim vPartName As String = ""
                Dim vPartyGST As String = ""
                Dim vMcGST As String = ""
                Dim vPartyState As Integer = 1
                ' The item is looked up by the hidden ItemCode cell. The remaining arguments go in
                ' with the fixed values set just above.
                Itm = NewMasterService.LoadItemInfo_Vch(bItemCode, vNewItemName, vNewItemFetched, vItemcode, vRateCode, vVchDate, vLID, vTxn, vAppCode, vIsGrpITm, vGrpCode, vModuleCode, vPartName, vPartyGST, vMcGST, vPartyState) 'vNewItemFetched = fals by default 


                callAltSubQty(Itm)
                UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)
                RecalculateGrid()
                callParameter()
            End If

            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMQty) Then
                Dim G_Stock As MasterService.udtStkBalance

                G_Stock = C_MS.GetStk_Balance(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemCode).Value, MCCode, Vchdate, ModVchCode, 0, 0, False, 0)
                Dim NewItemQty As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value
                Dim NewStkBalacne As Double = G_Stock.MainStkBalance

                If GlobalConstant.ConfWarningVij.NegativeStk = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMQty And (G_Stock.StkBalance < 0 Or NewItemQty > NewStkBalacne) And C_MS.ItemMasterMaintainStk(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemCode).Value) Then
                End If
            End If

            ' Enter moves right to the next visible column, or to column 0 of the next row when
            ' none is left. Example: with the columns Load leaves visible (0, 1, 2, 25, 26), Enter
            ' on Main Unit (2) goes to Price (25), and Enter on Amount (26) goes to the next row's
            ' Item Name.
            If e.KeyCode = Keys.Enter Then
                Dim ColNo As Integer
                Dim NewColNo As Integer
                Dim NewColIndex As Integer
                ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex
                NewColNo = ColNo
                For NewColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex).Visible = True Then
                        NewColNo = NewColIndex
                        Exit For
                    End If
                Next

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> NewColNo And KpGridW1.Grid.CurrentCell.ColumnIndex <> KpGridW1.Grid.ColumnCount - 1 Then
                    ' NewColIndex equals NewColNo here because the loop left through Exit For.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                    ' Reaching an empty row while the Main Qty total already equals MainQty moves
                    ' focus straight to Save.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = MainQty Then
                        cmdSave.Focus()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quit passes back only the first row's units. The shared quantity and amount fields keep
    ''' their earlier values, and DialogResult is not set to OK.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        tmpItemMainUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemMUnit).Value
        tmpItemAltUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemAUnit).Value
        tmpItemSubUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSUnit).Value
        Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A zero MainQty switches the check off. Otherwise a total that differs from MainQty shows
        ' a message. YesNoClick is reset to 0 first, so a message closed without setting it
        ' counts, like Escape, as a refusal that returns to the grid without saving.
        If MainQty <> 0 Then
            If lblMainQty.Text <> MainQty Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item Qty. is Not Matching With Pack Qty.."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = Windows.Forms.Keys.Escape Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' OK hands the packed totals to the packing list's row (only OK closes with DialogResult OK); both OK
        ' and Quit copy the units of the first grid row into the shared fields before closing.
        tmpItemMainQty = Val(Replace(lblMainQty.Text, ",", "")) : tmpItemAltQty = Val(Replace(lblAltQty.Text, ",", ""))
        ' Thousands separators are stripped because Val stops at the first character it cannot
        ' read. Val of 1,250.50 is 1, while Val of 1250.50 is 1250.5.
        tmpItemSubQty = Val(Replace(lblSubQty.Text, ",", "")) : tmpItemGrdAmt = Val(Replace(lblAmount.Text, ",", ""))
        ' The units come from the first grid row only.
        tmpItemMainUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemMUnit).Value
        tmpItemAltUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemAUnit).Value
        tmpItemSubUnit = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSUnit).Value
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
        ' caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Fills the grid from this item's saved tran2pack rows in srno order, writing consecutive grid
    ''' rows from row 0. Master codes are turned into names for display, while the codes themselves
    ''' are kept in hidden columns. A gap in the saved srno values therefore closes up on screen.
    ''' </summary>
    Private Sub LoadGridModify()
        ' The reference lists are reset so nothing carries over from an earlier pick.
        Collection_Reference1 = "-99999,-99999"
        Collection_Reference2 = "-99999,-99999"
        Dim tmpRecSet As New ADODB.Recordset
        Dim SqlQuery As String
        ' Single quotes in FormID are doubled to fit the SQL string literal. ItemGridSrno is
        ' numeric and goes in as it is.
        SqlQuery = "SELECT *  FROM tran2Pack  where FormID = '" & Replace(FormID, "'", "''") & "' and   ItemGridSrno = " & ItemGridSrno & " order by Srno "
        Dim cnt As Integer = 0

        tmpRecSet = C_EQ.RunTmpSqlQueryExecute(SqlQuery, 1)
        Do While tmpRecSet.EOF = False
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(tmpRecSet.Fields("Para1").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(tmpRecSet.Fields("Para2").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(tmpRecSet.Fields("Para3").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(tmpRecSet.Fields("Para4").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(tmpRecSet.Fields("Para5").Value)

            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param1Code).Value = tmpRecSet.Fields("Para1").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param2Code).Value = tmpRecSet.Fields("Para2").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param3Code).Value = tmpRecSet.Fields("Para3").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param4Code).Value = tmpRecSet.Fields("Para4").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Param5Code).Value = tmpRecSet.Fields("Para5").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(tmpRecSet.Fields("ItemCode").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMQty).Value = GlobalConstant.KPQuantityFormat(tmpRecSet.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPQuantityFormat(tmpRecSet.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(tmpRecSet.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMUnit).Value = C_MS.MasterCode2Name(tmpRecSet.Fields("MainUnit").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAUnit).Value = C_MS.MasterCode2Name(tmpRecSet.Fields("AltUnit").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSUnit).Value = C_MS.MasterCode2Name(tmpRecSet.Fields("SubUnit").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemCode).Value = tmpRecSet.Fields("ItemCode").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMCode).Value = tmpRecSet.Fields("MainUnit").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemACode).Value = tmpRecSet.Fields("AltUnit").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSCode).Value = tmpRecSet.Fields("SubUnit").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFAU).Value = tmpRecSet.Fields("ConFAU").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFSU).Value = tmpRecSet.Fields("ConFSU").Value
            ' The stored conversion type becomes the unit-name text that CalculateRow and
            ' GridCellEditCalculateQty compare against: 0 is Alt/Main and 1 is Main/Alt. Any other
            ' value leaves the cell empty. The unit name cells are filled above, so this must stay
            ' after them.
            If tmpRecSet.Fields("ConFTypeAU").Value = 0 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMUnit).Value
            ElseIf tmpRecSet.Fields("ConFTypeAU").Value = 1 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAUnit).Value
            End If
            ' Sub types: 0 is Sub/Alt, 1 is Alt/Sub, 2 is Sub/Main and 3 is Main/Sub. Any other
            ' value leaves the cell empty.
            If tmpRecSet.Fields("ConFTypeSU").Value = 0 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAUnit).Value
            ElseIf tmpRecSet.Fields("ConFTypeSU").Value = 1 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSUnit).Value
            ElseIf tmpRecSet.Fields("ConFTypeSU").Value = 2 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMUnit).Value
            ElseIf tmpRecSet.Fields("ConFTypeSU").Value = 3 Then
                KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemSUnit).Value
            End If

            ' Price and Amount are shown as saved, at two decimals, and are not recomputed here.
            ' RecalculateGrid then totals them.
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(tmpRecSet.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(tmpRecSet.Fields("Amount").Value, 2)
            ' Sr1, Sr2 and RefCode come from DisAmt1, DisAmt2 and DisAmt4, formatted with two
            ' decimals; Supplier takes DisAmt3 as stored. ParameterListLoad and RefDetailsListLoad
            ' read these cells back.
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Sr1).Value = GlobalConstant.KPCurrencyFormat(tmpRecSet.Fields("DisAmt1").Value, 2)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Sr2).Value = GlobalConstant.KPCurrencyFormat(tmpRecSet.Fields("DisAmt2").Value, 2)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_RefCode).Value = GlobalConstant.KPCurrencyFormat(tmpRecSet.Fields("DisAmt4").Value, 2)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Supplier).Value = tmpRecSet.Fields("DisAmt3").Value

            cnt = cnt + 1
            tmpRecSet.MoveNext()
        Loop
        tmpRecSet.Close()
        ' Totals are refreshed once, after every saved row is in place.
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Builds Collection_Reference1 and 2 from the Sr1 and Sr2 of the filled rows other than
    ''' GridRowIndex, stopping at the first other row whose column 0 is empty. Example: with rows 0
    ''' to 2 filled and row 1 edited, the lists get the placeholder pair plus row 0's and row 2's
    ''' values, and empty row 3 ends the scan.
    ''' </summary>
    Private Sub ParameterListLoad(ByVal GridRowIndex As Integer)
        Collection_Reference1 = "-99999,-99999"
        Collection_Reference2 = "-99999,-99999"
        For Me_row As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If Not GridRowIndex = Me_row Then
                ' The edited row is skipped before this test, so an empty row being edited does
                ' not end the scan; the next empty row does.
                If KpGridW1.Grid.Rows(Me_row).Cells(0).Value = Nothing Then Exit Sub
                Collection_Reference1 = Collection_Reference1 & "," & KpGridW1.Grid.Rows(Me_row).Cells(GrdTag_Sr1).Value
                Collection_Reference2 = Collection_Reference2 & "," & KpGridW1.Grid.Rows(Me_row).Cells(GrdTag_Sr2).Value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same scan as ParameterListLoad, but it collects only RefCode into Collection_Reference1.
    ''' Collection_Reference2 stays at its placeholder pair.
    ''' </summary>
    Private Sub RefDetailsListLoad(ByVal GridRowIndex As Integer)
        Collection_Reference1 = "-99999,-99999"
        Collection_Reference2 = "-99999,-99999"
        For Me_row As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If Not GridRowIndex = Me_row Then
                If KpGridW1.Grid.Rows(Me_row).Cells(0).Value = Nothing Then Exit Sub
                Collection_Reference1 = Collection_Reference1 & "," & KpGridW1.Grid.Rows(Me_row).Cells(GrdTag_RefCode).Value
            End If
        Next
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Recomputes the current row after a quantity is typed. It sets the alt qty from the main qty,
    ''' then the sub qty from the alt or main qty according to the ConFType text, then Amount. A
    ''' type text that matches no branch leaves that quantity as it was.
    ''' </summary>
    Private Sub CalculateRow()
        ' Alt/Main multiplies the main qty by ConFAU, and Main/Alt divides it. Example: main 3
        ' with ConFAU 4 gives 12 or 0.75, rounded to the alt decimals.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        End If
        ' Sub/Alt and Alt/Sub work from the alt qty set just above, so the alt step has to run
        ' first; Sub/Main and Main/Sub use the main qty. Example: alt 12 with ConFSU 10 and
        ' Sub/Alt gives 120.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Else
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' Amount is Main Qty times Price at two decimals.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value, 2)
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    Private Sub txtNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.KeyDown

    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Clears EnterKey_NotValid while the number editor has focus and raises the editor above the
    ''' grid it overlaps. The Enter handler sets the flag again once it has committed a value.
    ''' </summary>
    Private Sub txtNumber_Text_GotFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_GotFocus
        EnterKey_NotValid = False
        txtNumber.BringToFront()

    End Sub

    ''' <summary>
    ''' Commits the number editor's value into the current cell on Enter, after a stock check.
    ''' Escape returns at once, and other keys only compute the next visible column.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        Dim NewColNo As Integer
        Dim NewColIndex As Integer
        ' Same search as the grid's Enter handling: the first visible column right of the current
        ' one, or the current column if there is none.
        NewColNo = KpGridW1.Grid.CurrentCell.ColumnIndex
        For NewColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex).Visible = True Then
                NewColNo = NewColIndex
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Empty or zero input becomes 0.00, so empty text converts as zero below.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            Dim G_Stock As MasterService.udtStkBalance
            Dim NewItemQty As Double = txtNumber.TextBox1.Text
            ' The item code is looked up from the name shown in the row, not from the hidden
            ' ItemCode cell.
            Dim tmpItemcode As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemName).Value, 6, 0)
            G_Stock = C_MS.GetStk_Balance(tmpItemcode, MCCode, Vchdate, ModVchCode, 0, 0, False, 0)
            Dim NewStkBalacne As Double = G_Stock.StkBalance
            ' With the negative-stock warning set to 1, the check applies only to items that
            ' maintain stock. It fires when the balance is already below zero or the entered qty
            ' exceeds it; example: balance 8 and input 10 trigger it.
            If GlobalConstant.ConfWarningVij.NegativeStk = 1 And (G_Stock.StkBalance < 0 Or NewItemQty > NewStkBalacne) And C_MS.ItemMasterMaintainStk(tmpItemcode) Then
                ' When YesNoClick is 0 or Escape, the value is refused. The editor reopens over
                ' the same cell with the cell's previous quantity, and nothing is written. Any
                ' other YesNoClick value lets the entry through.
                If YesNoClick = 0 Or YesNoClick = Windows.Forms.Keys.Escape Then
                    YesNoClick = 0
                    txtNumber.TextBox1.Text = ""
                    txtNumber.TextBox1.SelectionStart = 1
                    txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtNumber.Visible = True
                    txtNumber.Focus()
                    txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemMQty).Value
                    Exit Sub
                End If
            End If
            ' Only the three quantity columns take the typed value, each rounded to its own
            ' configured decimals. In any other column nothing is written.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' CalculateRow runs before RecalculateGrid so that the totals include the derived alt
            ' and sub quantities and the new Amount.
            CalculateRow()
            RecalculateGrid()
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)

            ' The Enter key is consumed so the text box does not process it again.
            ' EnterKey_NotValid records that it was handled here.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> NewColNo And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or NewColNo > 75) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex)
                KpGridW1.Focus()
            Else
                ' No visible column was left, so focus moves to the next row's first cell. If that
                ' row is empty and the Main Qty total equals MainQty, the editor is hidden and
                ' Save gets focus.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And lblMainQty.Text = MainQty Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
            ' The editor is hidden once focus has moved on to the next cell.
            txtNumber.Visible = False
        End If

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Opens frmPackingParameter for the current row, but only when parameter details are enabled
    ''' both in the inventory configuration and on the item. It passes the row's item, quantities,
    ''' units, conversion factors, price and dates, then waits for the dialog to close.
    ''' </summary>
    Private Sub callParameter()
        Dim Itm As NewMasterService.udtMasterItem
        Dim tmpItemcode As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0)
        Dim vNewItemName As String = ""
        Dim vNewItemFetched As Boolean = False
        Dim vItemcode As Long = 0
        Dim vRateCode As Long = 9
        Dim vVchDate As Date = Nothing
        Dim vLID As Integer = 0
        Dim vTxn As Boolean = False
        Dim vAppCode As Long = 0
        Dim vIsGrpITm As Boolean = False
        Dim vGrpCode As Boolean = False
        Dim vModuleCode As Long = 201
        Dim vPartName As String = ""
        Dim vPartyGST As String = ""
        Dim vMcGST As String = ""
        Dim vPartyState As Integer = 1
        Itm = NewMasterService.LoadItemInfo_Vch(tmpItemcode, vNewItemName, vNewItemFetched, vItemcode, vRateCode, vVchDate, vLID, vTxn, vAppCode, vIsGrpITm, vGrpCode, vModuleCode, vPartName, vPartyGST, vMcGST, vPartyState) 'vNewItemFetched = fals by default 

        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And Itm.ParameterDet = True Then
            Dim tmpRecSet As ADODB.Recordset
            tmpRecSet = New ADODB.Recordset
            frmPackingParameter.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value & " "
            ' The heading depends on the units. All three equal shows the main qty only. Main
            ' different from alt but alt equal to sub adds the alt qty. Alt different from sub
            ' adds both alt and sub. Example: PCS, BOX, BOX gives Main Qty : 24 PCS (2 BOX).
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value & ")"
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value & ")" & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value & ") "
            End If
            frmPackingParameter.ItemGridSrno = ItemGridSrno
            ' LotGridSrno and MCSrno get the 0-based row index, not the 1-based srno used in
            ' tran2pack.
            frmPackingParameter.LotGridSrno = KpGridW1.Grid.CurrentRow.Index
            frmPackingParameter.ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0)
            frmPackingParameter.tmpMasterPurPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value
            frmPackingParameter.tmpMasterMrp = Itm.MainMRPPrice
            frmPackingParameter.tmpMasterAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
            frmPackingParameter.tmpMasterSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
            frmPackingParameter.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value
            frmPackingParameter.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value
            frmPackingParameter.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value
            YesNoClick = 0
            frmPackingParameter.ItemOpnValue = 1
            frmPackingParameter.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value
            frmPackingParameter.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value
            frmPackingParameter.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value
            frmPackingParameter.ItemGrpCode = Itm.UnderGrp
            frmPackingParameter.Dated = DateValidation_Date

            frmPackingParameter.ManufDated = DateValidation_Date
            If Itm.ExpiryDays > 0 Then
                frmPackingParameter.ManufacDays = Itm.ExpiryDays - 1
            End If
            ' Expiry counts DateValidation_Date as day one. For example, 30 expiry days give
            ' ExpDated 29 days after that date and ManufacDays 29, and 0 days gives that same day.
            ' For a negative value, neither field is set here.
            If Val(Itm.ExpiryDays) > 0 Then
                frmPackingParameter.ManufacDays = Val(Itm.ExpiryDays) - 1
                frmPackingParameter.ExpDated = DateAdd("d", Val(Itm.ExpiryDays) - 1, DateValidation_Date)
            ElseIf Val(Itm.ExpiryDays) = 0 Then
                frmPackingParameter.ManufacDays = Val(Itm.ExpiryDays)
                frmPackingParameter.ExpDated = DateAdd("d", Val(Itm.ExpiryDays), DateValidation_Date)
            End If

            frmPackingParameter.AltConfactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
            frmPackingParameter.SubConFactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value

            frmPackingParameter.tmpAltContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
            frmPackingParameter.tmpSubContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
            frmPackingParameter.tmpConFAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
            frmPackingParameter.tmpConFSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
            frmPackingParameter.VchMasterType = True
            frmPackingParameter.Vchtype = 35
            frmPackingParameter.tmpVchCode = ModVchCode
            frmPackingParameter.SupplierCode = PartyCode
            frmPackingParameter.PartyCode = PartyCode
            frmPackingParameter.VchNo = ""
            frmPackingParameter.MCSrno = KpGridW1.Grid.CurrentRow.Index
            frmPackingParameter.VchSalePriceOption = 1
            frmPackingParameter.tmpItemListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value
            frmPackingParameter.ListPriceAppliedOn = Itm.SalePriceAppON
            frmPackingParameter.tmpLotNumber = ""
            frmPackingParameter.FormID = FormID
            ' ShowDialog blocks until the dialog closes, and the dialog is disposed right after.
            frmPackingParameter.ShowDialog()
            frmPackingParameter.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Asks for alt and sub quantities through frmQtyOtherUnit when the main and sub units differ,
    ''' and copies the dialog's results into the row when YesNoClick comes back as 1. With equal
    ''' main and sub units, nothing happens.
    ''' </summary>
    Private Sub callAltSubQty(ByVal Itm As GALRAZO.NewMasterService.udtMasterItem)
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
            ' Reset before the dialog, so a close that never sets YesNoClick leaves the row
            ' unchanged.
            YesNoClick = 0

            ' The alt field is offered only when the alt unit differs from the main unit.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = True

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = False
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = True
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = False
            End If

            frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value
            frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value
            frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value

            frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value
            frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value
            frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value
            frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value
            frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value
            frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
            frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
            frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value
            ' Places the dialog 50 pixels below the current cell's top, in form coordinates.
            frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
            frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal

            ' Tells the dialog whether the row's main qty is negative.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value < 0 Then
                frmQtyOtherUnit.tmpNegativeQty = True
            Else
                frmQtyOtherUnit.tmpNegativeQty = False
            End If

            EnterKey_NotValid = False
            frmQtyOtherUnit.ShowDialog(Me)
            frmQtyOtherUnit.Dispose()

            ' When the user confirms with a zero main qty and the sub type is Alt/Sub, the main
            ' qty is rebuilt as tmpSubQty divided by ConFAU. The other types leave it at zero.
            If YesNoClick = 1 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value) = 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value Then
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSUnit).Value Then
                End If
            End If

            ' On confirmation, the values the dialog left in tmpAltConFact, tmpAltQty,
            ' tmpSubConvFact and tmpSubQty replace the row's factors and quantities. Each is
            ' rounded to its unit's configured decimals.
            If YesNoClick = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAQty).Value = GlobalConstant.KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSQty).Value = GlobalConstant.KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' cmdSave compares lblMainQty with MainQty and reads all four labels back. This therefore
        ' has to run after every change to a row's quantities or amount.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_ItemMQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_ItemAQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_ItemSQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
